' Holds the data of one property unit of a building project: a GUID created on construction, name,
' notes, links to its building, surfaces, volumes, metering types, interventions and bonus
' beneficiaries, plus calculation outputs kept in memory only. There are two persistence paths.
' XmlSerializer attributes map the properties to short names under the root "UI", while ReadXml
' and WriteXml write an "Unita" element by hand, in a fixed order that both methods must keep in
' step. Most derived properties take a project, look up this unit's zones by GUID through
' IstanzaProprieta.gb_Zone_UI, and sum areas or test flags zone by zone.
' CENTRALIZZATO_RiscaldamentoNow reads the shared ClGlobal state instead of a parameter.
Imports RensaTra.Serializzatore
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Strumenti.ControlliStringhe


Imports TERMOLOG.Archivi.Edificio

Namespace Edificio
    ''' <summary>
    ''' Dati di una singola <see cref="UnitàImmobiliare">UnitàImmobiliare</see>.
    ''' </summary>
    <Serializable()> _
    <System.Xml.Serialization.XmlRoot("UI")> _
    Public Class UnitàImmobiliare
        Implements ICloneable


        ''' <summary>
        ''' Costruttore della classe.
        ''' </summary>
        Public Sub New()
            ' Delegates to the named constructor, so a unit created without arguments still gets a
            ' default name and its own GUID.
            Me.New("Unità immobiliare")
        End Sub

        ''' <summary>
        ''' Costruttore della Classe
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal nome As String)
            ' The name is stored as given; no check for Nothing or empty is made here.
            Me.Nome = nome
            ' Every new instance gets a fresh GUID. All zone lookups in this class are keyed on
            ' it, and ReadXml overwrites it with the stored "pGUID" value so that a loaded unit
            ' keeps its saved identity.
            Me.GUID = System.Guid.NewGuid.ToString()
        End Sub


#Region " Proprieta "
        ''' <summary>
        ''' GUID Univoco che identifica una UI.
        ''' </summary>
        <XmlAttribute("x1")> _
        Public Property GUID() As String

        ''' <summary>
        ''' Nome associato alla UI.
        ''' </summary>
        <XmlAttribute("x3")> _
        Public Property Nome() As String

        ''' <summary>
        ''' Note associate alla UI.
        ''' </summary>
        <XmlAttribute("x4")> _
        Public Property Note() As String

        ''' <summary>
        ''' Name of the building this unit belongs to. ReadXml sets it to an empty string when the
        ''' element is absent, and WriteXml always writes it.
        ''' </summary>
        <XmlAttribute("x5")> _
        Public Property Edificio() As String

        ''' <summary>
        ''' Colore della UI.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Colore() As System.Drawing.Color = System.Drawing.Color.RoyalBlue

        ''' <summary>
        ''' Superfici della UI
        ''' </summary>
        <XmlElement("x7")> _
        Public Property Superfici() As clSuperficie = New clSuperficie

#Region " 2013 "
        ''' <summary>
        ''' Superficie utile della UI.
        ''' </summary>
        Private p_Superficie_2013 As Double

        ''' <summary>
        ''' Superficie utile della UI.
        ''' </summary>
        <XmlAttribute("x8")> _
        Public Property Superficie_2013() As Double
            Get
                ' Returns the stored field. SsuV_2013 is kept current by this setter and by the
                ' VolumeLordo_H_2013 setter, never on read.
                Return Me.p_Superficie_2013
            End Get
            Set(ByVal value As Double)
                ' The field is assigned first so that the ratio below uses the new surface
                ' together with whatever volume is already stored.
                Me.p_Superficie_2013 = value
                ' S/V is surface divided by volume. For example, surface 80 and volume 320 give
                ' 0.25. During ReadXml the surface is read before the volume, so this intermediate
                ' value is computed with the old volume and is corrected when the volume setter
                ' runs.
                Me.p_SsuV_2013 = Me.p_Superficie_2013 / Me.p_VolumeLordo_H_2013
                ' 0/0 gives NaN in Double arithmetic. That happens when both surface and volume
                ' are still zero, and it is stored as 0.
                If Double.IsNaN(Me.p_SsuV_2013) Then
                    Me.p_SsuV_2013 = 0
                End If
                ' A non-zero surface over a zero volume gives Infinity; for example, 100 / 0 is
                ' also stored as 0, so SsuV_2013 is always a finite number.
                If Double.IsInfinity(Me.p_SsuV_2013) Then
                    Me.p_SsuV_2013 = 0
                End If
            End Set
        End Property

        ''' <summary>
        ''' This is the class's default property, so an expression such as ui(progetto) returns this
        ''' sum. It is excluded from XML because its value depends on the project passed in.
        ''' </summary>
        <XmlIgnore()> _
        Default Public ReadOnly Property SUtile(ByVal progettoCorrente As clProgetto) As Double
            Get
                ' The sum starts at zero, so a unit with no zones in the project has a useful area
                ' of 0.
                Dim Somma As Double = 0
                ' Iterates the zones the project associates with this unit's GUID and adds each
                ' zone's SUtile, whatever its classification. The per-use breakdown is in
                ' function_SUtileUIperDestinazioneUso.
                For Each tmpZona As clProprietaProgetto.TIPO_ZONE In progettoCorrente.IstanzaProprieta.gb_Zone_UI(Me.GUID)
                    Somma += tmpZona.SUtile
                Next

                Return Somma
            End Get
        End Property

        ''' <summary>
        ''' Volume lordo riscaldato dell'alloggio
        ''' </summary>
        Private p_VolumeLordo_H_2013 As Double

        ''' <summary>
        ''' Volume lordo riscaldato dell'alloggio
        ''' </summary>
        <XmlAttribute("x9")> _
        Public Property VolumeLordo_H_2013() As Double
            Get
                ' Plain read of the field. The setter also keeps SsuV_2013 in step with this
                ' value.
                Return Me.p_VolumeLordo_H_2013
            End Get
            Set(ByVal value As Double)
                ' Stored before the ratio is recomputed, so the division below uses the new volume
                ' with the current surface.
                Me.p_VolumeLordo_H_2013 = value
                ' Same S/V computation as the Superficie_2013 setter. Either setter can run first,
                ' and the ratio is correct after both have been set.
                Me.p_SsuV_2013 = Me.p_Superficie_2013 / Me.p_VolumeLordo_H_2013
                If Double.IsNaN(Me.p_SsuV_2013) Then
                    Me.p_SsuV_2013 = 0
                End If
                If Double.IsInfinity(Me.p_SsuV_2013) Then
                    Me.p_SsuV_2013 = 0
                End If
            End Set
        End Property

        ''' <summary>
        ''' Volume lordo dell'alloggio non riscaldato
        ''' </summary>
        <XmlAttribute("x10")> _
        Public Property VolumeLordo_C_2013() As Double


        ''' <summary>
        ''' Superficie specifica (S/V)
        ''' </summary>
        Private p_SsuV_2013 As Double
        ''' <summary>
        ''' Read-only and excluded from nothing explicitly. It has no setter, so XmlSerializer does
        ''' not write it, and it is rebuilt from surface and volume whenever either one is set.
        ''' </summary>
        Public ReadOnly Property SsuV_2013() As Double
            Get
                Return Me.p_SsuV_2013
            End Get
        End Property

        ''' <summary>
        ''' Tipo contabilizzazione calore
        ''' </summary>
        <XmlAttribute("x11")> _
        Public Property TipoContabilizzazioneH() As Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H

        ''' <summary>
        ''' Tipo contabilizzazione ACS
        ''' </summary>
        <XmlAttribute("x12")> _
        Public Property TipoContabilizzazioneW() As Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_W

        ''' <summary>
        ''' Tipo contabilizzazione elettrica
        ''' </summary>
        <XmlAttribute("x13")> _
        Public Property TipoContabilizzazioneC() As Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C


        ''' <summary>
        ''' Stored by WriteXml under the element name "TuttiContabilizzatiUguali". ReadXml reads it
        ''' only inside the block that starts with "TipoContabilizzazioneH".
        ''' </summary>
        <XmlAttribute("x14")> _
        Public Property TutteUICOntabilizzateUguale() As Boolean

#End Region 'Fine 2013

        ''' <summary>
        ''' A public field rather than a property. WriteXml writes it through its own WriteXml, and
        ''' Check relies on its result.
        ''' </summary>
        <XmlElement("x15")> _
        Public Dati_Aggiuntivi As New cl_Dati_Aggiuntivi


        ''' <summary>
        ''' Collezione degli interventi
        ''' </summary>
        <XmlArray("x16")> _
         <XmlArrayItem("x")> _
        Public Property Interventi() As clCollezioneInterventi = New clCollezioneInterventi

        ''' <summary>
        ''' Numero di persone
        ''' </summary>
        <XmlAttribute("x17")> _
        Public Property NumeroPersone() As Integer = 1

        ''' <summary>
        ''' GUID del Palazzo (Edificio)
        ''' </summary>
        <XmlAttribute("x18")> _
        Public Property GUID_Palazzo() As String

        ''' <summary>
        ''' Floor of the unit. ReadXml defaults it to an empty string when absent, and WriteXml
        ''' omits it when empty, so an empty value round-trips as absent.
        ''' </summary>
        <XmlAttribute("x19")> _
        Public Property Piano() As String

        ''' <summary>
        ''' Definisce se l'UI è chiusa o meno.
        ''' </summary>
        <XmlAttribute("x20")> _
        Public Property Chiusa() As Boolean


        ''' <summary>
        ''' Collezione contenente i beneficiari bonus
        ''' </summary>
        <XmlArray("x21")> _
         <XmlArrayItem("x")> _
        Public Property BeneficiariBonus() As clBeneficiari = New clBeneficiari


        ''' <summary>
        ''' Indica il grado di isolamento dell'UI
        ''' </summary>
        <XmlAttribute("x22")> _
        Public Property GradoIsolamento() As clRendimentiConsip.E_ISOLAMENTO = clRendimentiConsip.E_ISOLAMENTO.Insufficiente

        ''' <summary>
        ''' Derived from GradoIsolamento alone and therefore not stored.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property Eta_d As Single
            Get
                ' Maps each insulation grade to a fixed factor; for example, Medio yields 0.969.
                ' Each listed grade has its own value.
                Select Case Me.GradoIsolamento
                    Case clRendimentiConsip.E_ISOLAMENTO.Insufficiente
                        Return 0.958
                    Case clRendimentiConsip.E_ISOLAMENTO.Medio
                        Return 0.969
                    Case clRendimentiConsip.E_ISOLAMENTO.Discreto
                        Return 0.98
                    Case clRendimentiConsip.E_ISOLAMENTO.Legge10
                        Return 0.99
                    ' Any grade not listed above, including values outside the enum read from a
                    ' file, yields a factor of 1.
                    Case Else
                        Return 1
                End Select
            End Get
        End Property

        ''' <summary>
        ''' True when the unit's heating is centralised now, before the works: the building's heating is
        ''' centralised and the project's interventions do not make it so (transformation of the autonomous
        ''' plants into a centralised one, InterventiProgetto.TrasformazioneCentralizzato).
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property CENTRALIZZATO_RiscaldamentoNow As Boolean
            Get
                ' The result depends on the global building, not on this unit. If no building is
                ' loaded, or its heating is not centralised, the unit is never reported as
                ' centralised.
                If ClGlobal.edificio Is Nothing OrElse Not ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then Return False
                ' If no global project or no intervention set exists, the check below is skipped,
                ' and a centralised building yields True.
                If ClGlobal.prog IsNot Nothing AndAlso ClGlobal.prog.InterventiProgetto IsNot Nothing Then
                    ' Both flags must be set. Replacing the plant without transforming it to
                    ' centralised still leaves the answer True.
                    If ClGlobal.prog.InterventiProgetto.SostituzioneImpianto AndAlso ClGlobal.prog.InterventiProgetto.TrasformazioneCentralizzato Then Return False
                End If
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Stored by WriteXml with Str and read back with Val, so the decimal separator is always
        ''' "." whatever the culture. Str(1) gives " 1", and Val reads it back as 1. ReadXml
        ''' defaults it to 1 when the element is absent.
        ''' </summary>
        <XmlAttribute("x23")> _
        Public Property Generazione() As Single = 1


        ''' <summary>
        ''' Calculation outputs per service are allocated on construction and excluded from
        ''' XmlSerializer. WriteXml does not write them either, so they exist only until the object
        ''' is discarded or replaced.
        ''' </summary>
        <XmlIgnore()> _
       Public Property coll_OUT_PerOgni_SI_H_2013() As New clUI_Collezione_OUTPUT_PerOgni_SI_2013

        <XmlIgnore()> _
         Public Property coll_OUT_PerOgni_SI_W_2013() As New clUI_Collezione_OUTPUT_PerOgni_SI_2013


        <XmlIgnore()> _
          Public Property coll_OUT_PerOgni_SI_C_2013() As New clUI_Collezione_OUTPUT_PerOgni_SI_2013

        <XmlIgnore()> _
          Public Property outPhv_H_2013() As New clUI_OUTPUT_Phv_PerServizio


        <XmlIgnore()> _
        Public Property outPhv_W_2013() As New clUI_OUTPUT_Phv_PerServizio


        <XmlIgnore()> _
         Public Property outPhv_C_2013() As New clUI_OUTPUT_Phv_PerServizio


        <XmlIgnore()> _
         Public Property outPhv_L_2013() As New clUI_OUTPUT_Phv_PerServizio

        <XmlIgnore()> _
        Public Property outPhv_V_2013() As New clUI_OUTPUT_Phv_PerServizio

        <XmlIgnore()> _
         Public Property outPhv_T_2013() As New clUI_OUTPUT_Phv_PerServizio

        ''' <summary>
        ''' Total electricity for month nMese across the six services H, W, C, L, V and T, read from
        ''' the outPhv_*_2013 results. It is 0 until those results are filled.
        ''' </summary>
        Public ReadOnly Property outPhv_Qel_AlLordo_Phv(nMese As Integer) As Double
            Get
                Return Me.outPhv_H_2013.Qel_AlLordo_Phv(nMese) + Me.outPhv_W_2013.Qel_AlLordo_Phv(nMese) + Me.outPhv_C_2013.Qel_AlLordo_Phv(nMese) + Me.outPhv_L_2013.Qel_AlLordo_Phv(nMese) + Me.outPhv_V_2013.Qel_AlLordo_Phv(nMese) + Me.outPhv_T_2013.Qel_AlLordo_Phv(nMese)
            End Get
        End Property

        ''' <summary>
        ''' Builds a label of the services that contribute a positive amount in month nMese. For
        ''' example, only H and L positive gives "H+L".
        ''' </summary>
        Public ReadOnly Property outPhv_Qel_AlLordo_Phv_Descrizione(nMese As Integer) As String
            Get
                ' Starts empty, so a month with no positive service returns an empty string.
                Dim Descrizione As String = ""
                If Me.outPhv_H_2013.Qel_AlLordo_Phv(nMese) > 0 Then Descrizione = "H+"
                If Me.outPhv_W_2013.Qel_AlLordo_Phv(nMese) > 0 Then Descrizione += "W+"
                If Me.outPhv_C_2013.Qel_AlLordo_Phv(nMese) > 0 Then Descrizione += "C+"
                If Me.outPhv_L_2013.Qel_AlLordo_Phv(nMese) > 0 Then Descrizione += "L+"
                If Me.outPhv_V_2013.Qel_AlLordo_Phv(nMese) > 0 Then Descrizione += "V+"
                If Me.outPhv_T_2013.Qel_AlLordo_Phv(nMese) > 0 Then Descrizione += "T+"
                ' Each service code appends a trailing "+", and this removes the last one. "H+L+"
                ' becomes "H+L", and a lone "W+" becomes "W".
                If Descrizione.EndsWith("+") Then Descrizione = Descrizione.Substring(0, Descrizione.Length - 1)
                Return Descrizione
            End Get
        End Property

        ''' <summary>
        ''' Same six-service monthly sum as outPhv_Qel_AlLordo_Phv, but taken from the outCG_*_2013
        ''' results and their Qel_AlLordo_CG values.
        ''' </summary>
        Public ReadOnly Property outPhv_Qel_AlLordo_CG(nMese As Integer) As Double
            Get
                Return Me.outCG_H_2013.Qel_AlLordo_CG(nMese) + Me.outCG_W_2013.Qel_AlLordo_CG(nMese) + Me.outCG_C_2013.Qel_AlLordo_CG(nMese) + Me.outCG_L_2013.Qel_AlLordo_CG(nMese) + Me.outCG_V_2013.Qel_AlLordo_CG(nMese) + Me.outCG_T_2013.Qel_AlLordo_CG(nMese)
            End Get
        End Property


        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
        Public Property outCG_H_2013() As New clUI_OUTPUT_CG_PerServizio

        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property outCG_W_2013() As New clUI_OUTPUT_CG_PerServizio

        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property outCG_C_2013() As New clUI_OUTPUT_CG_PerServizio

        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property outCG_L_2013() As New clUI_OUTPUT_CG_PerServizio


        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property outCG_V_2013() As New clUI_OUTPUT_CG_PerServizio

        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property outCG_T_2013() As New clUI_OUTPUT_CG_PerServizio


        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property out_UnitaCalcoloH_2013() As New cl_UnitaDiCalcolo_OUTPUT_PerServizio


        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property out_UnitaCalcoloW_2013() As New cl_UnitaDiCalcolo_OUTPUT_PerServizio

        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property out_UnitaCalcoloC_2013() As New cl_UnitaDiCalcolo_OUTPUT_PerServizio

        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property out_UnitaCalcoloL_2013() As New cl_UnitaDiCalcolo_OUTPUT_PerServizio

        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property out_UnitaCalcoloV_2013() As New cl_UnitaDiCalcolo_OUTPUT_PerServizio

        ''' <summary>
        ''' Uso per Classificaizone
        ''' </summary>
        <XmlIgnore()> _
         Public Property out_UnitaCalcoloT_2013() As New cl_UnitaDiCalcolo_OUTPUT_PerServizio

        ''' <summary>
        ''' Certification output for this unit. Like the other output holders, it is excluded from
        ''' XML and is not written by WriteXml.
        ''' </summary>
        <XmlIgnore()> _
       Public Property out_Certificazione_2013() As New clCertificazione_OUTPUT


        ''' <summary>
        ''' Useful area of this unit restricted to zones whose Classificazione equals the given
        ''' value. It is the building block for choosing the prevailing use.
        ''' </summary>
        Private Function function_SUtileUIperDestinazioneUso(ByVal progettoCorrente As clProgetto, ByVal classificazione As clProgetto.E_CLASSIFICAZIONE) As Double
            ' With On Error Resume Next, an error in any statement skips to the next one instead
            ' of propagating to the caller.
            On Error Resume Next

            Dim RitSUtile As Double = 0
            ' Zones with a different classification add nothing. If no zone matches, the result is
            ' 0.
            For Each tmpZona As clProprietaProgetto.TIPO_ZONE In progettoCorrente.IstanzaProprieta.gb_Zone_UI(Me.GUID)
                If tmpZona.Classificazione = classificazione Then
                    RitSUtile += tmpZona.SUtile
                End If
            Next

            Return RitSUtile
        End Function

        ''' <summary>
        ''' Calcolo la destinazione d'uso PREVALENTE per questa unita immobiliare.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function function_DestinazioneUso(ByVal progettoCorrente As clProgetto) As clProgetto.E_CLASSIFICAZIONE
            ' Errors in the lookups are swallowed, so the caller always gets a value of the enum
            ' type.
            On Error Resume Next

            ' Not explicitly initialised, so it starts at the enum's zero value. That value is
            ' returned when every classification has an area of 0, for example when the unit has
            ' no zones.
            Dim Ritorno As clProgetto.E_CLASSIFICAZIONE
            Dim SupMax As Double = 0
            Dim SupCorrente As Double = 0
            ' Tries the classification values 0 through 13 by their integer value, asking
            ' function_SUtileUIperDestinazioneUso for the area of each one.
            For ipres As Integer = 0 To 13
                SupCorrente = function_SUtileUIperDestinazioneUso(progettoCorrente, ipres)
                ' The strict comparison means that on a tie the lower value wins. Areas of 60 and
                ' 60 for values 2 and 5 return 2, and areas of 40 and 60 return 5.
                If SupCorrente > SupMax Then
                    SupMax = SupCorrente
                    Ritorno = ipres
                End If
            Next
            Return Ritorno
        End Function


        Private Function function_SUtileUIperSubClassificazione(ByVal progettoCorrente As clProgetto, ByVal classificazione As clProgetto.E_CLASSIFICAZIONE, _
                                                              ByVal subclassificazione As clProgetto.E_SUBCLASSIFICAZIONE) As Double
            On Error Resume Next

            Dim RitSUtile As Double = 0
            For Each tmpZona As clProprietaProgetto.TIPO_ZONE In progettoCorrente.IstanzaProprieta.gb_Zone_UI(Me.GUID)
                If tmpZona.Classificazione = classificazione AndAlso tmpZona.SubClassificazione = subclassificazione Then
                    RitSUtile += tmpZona.SUtile
                End If
            Next

            Return RitSUtile
        End Function

        ''' <summary>
        ''' Calcolo la destinazione d'uso PREVALENTE per questa unita immobiliare.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function function_SubClassificazione(ByVal progettoCorrente As clProgetto) As clProgetto.E_SUBCLASSIFICAZIONE
            ' Errors are swallowed as in function_DestinazioneUso, so a failed lookup falls
            ' through to whatever value is reached.
            On Error Resume Next

            ' The prevailing use is recomputed here on every call. Callers that also call
            ' function_DestinazioneUso, such as E_Residenziale, scan the zones twice.
            Dim prevdestuso As clProgetto.E_CLASSIFICAZIONE = function_DestinazioneUso(progettoCorrente)

            ' A subclassification is only computed for E_1_1, E_4_2 and E_4_3.
            If prevdestuso = clProgetto.E_CLASSIFICAZIONE.E_1_1 OrElse _
               prevdestuso = clProgetto.E_CLASSIFICAZIONE.E_4_2 OrElse _
               prevdestuso = clProgetto.E_CLASSIFICAZIONE.E_4_3 Then
                Dim Ritorno As clProgetto.E_SUBCLASSIFICAZIONE
                Dim SupMax As Double = 0
                Dim SupCorrente As Double = 0
                ' Sub-values 0 through 6 are compared by area within the prevailing classification
                ' only. As before, a tie keeps the lower value, and an all-zero result keeps the
                ' enum's zero value.
                For iSubPres As Integer = 0 To 6
                    SupCorrente = function_SUtileUIperSubClassificazione(progettoCorrente, prevdestuso, iSubPres)
                    If SupCorrente > SupMax Then
                        SupMax = SupCorrente
                        Ritorno = iSubPres
                    End If
                Next
                Return Ritorno
            Else
                ' Every other prevailing use returns this fixed subclassification, whatever the
                ' zones contain.
                Return clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali
            End If
        End Function

        ''' <summary>
        ''' True when the unit is residential according to its prevailing use and subclassification.
        ''' It is derived on each read and not stored.
        ''' </summary>
        <XmlIgnore()> _
         Public ReadOnly Property E_Residenziale(ByVal progettoCorrente As clProgetto) As Boolean
            Get
                ' Both values come from the area-based search above, so a unit that is mostly
                ' residential by area counts as residential even if some zones are not.
                ' E_TuttaResidenziale checks every zone instead.
                Dim prevdestuso As clProgetto.E_CLASSIFICAZIONE = function_DestinazioneUso(progettoCorrente)
                Dim prevsubdestuso As clProgetto.E_SUBCLASSIFICAZIONE = function_SubClassificazione(progettoCorrente)
                ' The decision itself is made by clDati.CLASSIFICAZIONE_E_Residenziale. The last
                ' argument is taken from prog.IsTrento rather than from progettoCorrente.
                Return clDati.CLASSIFICAZIONE_E_Residenziale(prevdestuso, prevsubdestuso, True, prog.IsTrento)
            End Get
        End Property


        ''' <summary>
        ''' Restituisce True se TUTTE le zone dell'UI sono residenziali.
        ''' </summary>
        <XmlIgnore()> _
         Public ReadOnly Property E_TuttaResidenziale(ByVal progettoCorrente As clProgetto) As Boolean
            Get
                ' Returns False at the first zone that is not residential. The same clDati test is
                ' applied to each zone's own classification pair.
                For Each tmpZona As clProprietaProgetto.TIPO_ZONE In progettoCorrente.IstanzaProprieta.gb_Zone_UI(GUID)
                    If Not clDati.CLASSIFICAZIONE_E_Residenziale(tmpZona.Classificazione, tmpZona.SubClassificazione, True, prog.IsTrento) Then
                        Return False
                    End If
                Next
                ' Reached when every zone passed, or when the unit has no zones at all, in which
                ' case the answer is True.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' True when the prevailing use is E_3, or when it is E_1_1 with the subclassification
        ''' E_1_1_Collegi_caserme_case_di_pena_conventi.
        ''' </summary>
        <XmlIgnore()> _
         Public ReadOnly Property E_OspedaleCasermaRSA(ByVal progettoCorrente As clProgetto) As Boolean
            Get
                Dim prevdestuso As clProgetto.E_CLASSIFICAZIONE = function_DestinazioneUso(progettoCorrente)

                ' The subclassification search only runs in the E_1_1 case, so other uses cost a
                ' single prevailing-use scan.
                Select Case prevdestuso
                    Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                        Dim prevsubdestuso As clProgetto.E_SUBCLASSIFICAZIONE = function_SubClassificazione(progettoCorrente)
                        Return prevsubdestuso = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi
                    ' Any unit whose prevailing use is E_3 qualifies, whatever its
                    ' subclassification.
                    Case clProgetto.E_CLASSIFICAZIONE.E_3
                        Return True
                    Case Else
                        Return False
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Indica se impianto ACS è assente.
        ''' </summary>
        ''' <returns></returns>
        <XmlIgnore()> _
         Public ReadOnly Property ACSassente(ByVal progettoCorrente As clProgetto) As Boolean
            Get
                ' A project-wide "no ACS plant" flag overrides the zones: the unit counts as
                ' without ACS even if a zone says otherwise.
                If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
                    Return True
                Else
                    ' Otherwise every zone of the unit must report ACSassente. A single zone with
                    ' ACS makes the result False.
                    For Each tmpZona As clProprietaProgetto.TIPO_ZONE In progettoCorrente.IstanzaProprieta.gb_Zone_UI(GUID)
                        If Not tmpZona.ACSassente Then
                            Return False
                        End If
                    Next
                    ' Also reached when the unit has no zones, so a unit without zones is reported
                    ' as having no ACS plant.
                    Return True
                End If
            End Get
        End Property

        ''' <summary>
        ''' Indica se impianto RAFF è assente.
        ''' </summary>
        ''' <returns></returns>
        <XmlIgnore()> _
         Public ReadOnly Property RAFFassente(ByVal progettoCorrente As clProgetto) As Boolean
            Get
                ' Same pattern as ACSassente, for cooling: the project flag wins, otherwise every
                ' zone must report RAFFassente, and no zones means True.
                If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    Return True
                Else
                    For Each tmpZona As clProprietaProgetto.TIPO_ZONE In progettoCorrente.IstanzaProprieta.gb_Zone_UI(GUID)
                        If Not tmpZona.RAFFassente Then
                            Return False
                        End If
                    Next
                    Return True
                End If
            End Get
        End Property

        ''' <summary>
        ''' Indica se impianto ILL è assente.
        ''' </summary>
        ''' <returns></returns>
        <XmlIgnore()> _
         Public ReadOnly Property ILLAssente(ByVal progettoCorrente As clProgetto) As Boolean
            Get
                ' Same pattern for lighting: the project-level flag first, then every zone's
                ' ILLAssente, with True when there are no zones.
                If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                    Return True
                Else
                    For Each tmpZona As clProprietaProgetto.TIPO_ZONE In progettoCorrente.IstanzaProprieta.gb_Zone_UI(GUID)
                        If Not tmpZona.ILLAssente Then
                            Return False
                        End If
                    Next
                    Return True
                End If
            End Get
        End Property

        ''' <summary>
        ''' Indica se impianto TRA è assente.
        ''' </summary>
        ''' <returns></returns>
        <XmlIgnore()> _
         Public ReadOnly Property TRAAssente(ByVal edifico As Archivi.Edificio.Edificio, ByVal progettoCorrente As clProgetto) As Boolean
            Get
                ' The transport check uses the building passed in, not the project zones. The
                ' project flag still takes precedence.
                If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                    Return True
                Else
                    'Ascensori
                    For Each tmpAsce As Archivi.Ascensore In edifico.Trasporto_Ascensori
                        ' Any lift that serves this GUID means a transport system is present. The
                        ' four collections are checked in order, and the first match returns.
                        If tmpAsce.ServeUI(Me.GUID) Then
                            Return False
                        End If
                    Next
                    'MontaCarichi
                    For Each tmpMonta As Archivi.MontaCarico In edifico.Trasporto_MontaCarichi
                        If tmpMonta.ServeUI(Me.GUID) Then
                            Return False
                        End If
                    Next
                    'MontaScale
                    For Each tmpMontaSc As Archivi.MontaScala In edifico.Trasporto_MontaScale
                        If tmpMontaSc.ServeUI(Me.GUID) Then
                            Return False
                        End If
                    Next
                    'ScalaMobile
                    For Each tmpScaleMobile As Archivi.ScalaMobile In edifico.Trasporto_ScaleMobili
                        If tmpScaleMobile.ServeUI(Me.GUID) Then
                            Return False
                        End If
                    Next
                    ' Reached only when none of the lifts, goods lifts, stair lifts or escalators
                    ' serves this unit.
                    Return True
                End If
            End Get
        End Property


        ''' <summary>
        ''' Indico se esiste almeno un locale che possiede un impianto di ventilazione meccanica, o almeno una messa in sicurezza sar
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
         Public ReadOnly Property VentilazioneMeccanica(ByVal progettoCorrente As clProgetto) As Boolean
            Get
                ' The project flag forces False here, the opposite direction to the *Assente
                ' properties, because this property reports presence.
                If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then Return False

                ' Scans every zone of the unit. The first local flagged True in
                ' Locali_VentilazioneMeccanica returns True; a zone with no locals contributes
                ' nothing.
                For Each tmpZona As clProprietaProgetto.TIPO_ZONE In progettoCorrente.IstanzaProprieta.gb_Zone_UI(GUID)

                    For i As Integer = 0 To tmpZona.Locali_VentilazioneMeccanica.Count - 1
                        If tmpZona.Locali_VentilazioneMeccanica(i) Then
                            Return True
                        End If
                    Next

                Next
                Return False
            End Get
        End Property

#End Region


#Region " READ - WRITE XML "
        ''' <summary>
        ''' Legge i dati dall'XmlReader passato come parametro.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader)
            ' Errors from a missing or out-of-order element are swallowed. The statement that
            ' failed is skipped, so the property it would have assigned keeps its previous value.
            On Error Resume Next

            ' Reading happens only when the reader is positioned on an "Unita" element. Otherwise
            ' nothing is read and the reader is not advanced.
            If reader.Name = "Unita" Then
                reader.ReadStartElement("Unita")

                ' "pGUID", "pNome", "pNote" and later "Colore" are read unconditionally. Every
                ' other element is guarded by a reader.Name test, so older or newer files with
                ' missing optional elements still load.
                Me.GUID = reader.ReadElementString("pGUID")
                ' Elements such as "pEI", "p_CatAmbienti", "pClasseGlobale", "pClasseRequisiti_*"
                ' and "pVerificaClasse" are read only to move past them. Their values are
                ' discarded.
                If reader.Name = "pEI" Then reader.ReadElementString("pEI")
                ' The stored name is passed through controlloStringaDaStampare before it is
                ' assigned.
                Me.Nome = controlloStringaDaStampare(reader.ReadElementString("pNome"))
                Me.Note = reader.ReadElementString("pNote")
                If reader.Name = "p_CatAmbienti" Then reader.ReadElementString("p_CatAmbienti")
                If reader.Name = "Edificio" Then
                    Me.Edificio = reader.ReadElementString("Edificio")
                Else
                    Me.Edificio = ""
                End If
                If reader.Name = "pClasseGlobale" Then reader.ReadElementString("pClasseGlobale")
                ' Up to six "pClasseRequisiti_0" to "pClasseRequisiti_5" elements are skipped.
                ' Each is consumed only if it is the current element, so a partial sequence does
                ' not stop the read.
                If reader.Name = "pClasseRequisiti_0" Then
                    For irl As Integer = 0 To 5
                        If reader.Name = "pClasseRequisiti_" & irl.ToString Then
                            reader.ReadElementString("pClasseRequisiti_" & irl.ToString)
                        End If
                    Next
                End If
                If reader.Name = "pVerificaClasse" Then reader.ReadElementString("pVerificaClasse")

                ' When "ZR0" is present, the block is assumed to hold ZR0 to ZR5 followed by ZUI,
                ' all of which are discarded.
                If reader.Name = "ZR0" Then
                    For iz As Integer = 0 To 5
                        reader.ReadElementString("ZR" & iz.ToString)
                    Next
                    reader.ReadElementString("ZUI")
                End If

                ' The colour is read back from the string produced by ConvertToString in WriteXml.
                ' XmlSerializer ignores Colore, so this method is the only path that persists it.
                Me.Colore = ConvertiColore(reader.ReadElementString("Colore"))

                ' Dati risultati salvati con il calcolo

                If reader.Name = "Risultati" Then
                    ' The stored "Risultati" block, with six xr_/yr_ pairs and five class
                    ' elements, is consumed and discarded. WriteXml never writes it.
                    reader.ReadStartElement("Risultati")
                    For icr As Integer = 0 To 5
                        reader.ReadElementString("xr_" & icr.ToString)
                        reader.ReadElementString("yr_" & icr.ToString)
                    Next
                    reader.ReadElementString("Classe_Calpestio")
                    reader.ReadElementString("Classe_Facciata")
                    reader.ReadElementString("Classe_Impianti_Continui")
                    reader.ReadElementString("Classe_Impianti_Discontinui")
                    reader.ReadElementString("Classe_Partizioni")
                    reader.ReadEndElement()
                End If


                ' Superfici
                Me.Superfici.ReadXml(reader)

                ' Surface is assigned before volume. Both go through their setters, so SsuV_2013
                ' ends consistent with the two loaded values.
                If reader.Name = "Superficie" Then Me.Superficie_2013 = Val(reader.ReadElementString("Superficie"))
                If reader.Name = "Volume" Then Me.VolumeLordo_H_2013 = Val(reader.ReadElementString("Volume"))


                ' 2013 

                ' Contabilizzazione (2013)
                If reader.Name = "VolumeLordo_C_2013" Then Me.VolumeLordo_C_2013 = Val(reader.ReadElementString("VolumeLordo_C_2013"))
                ' "TipoContabilizzazioneH" starts a block of four elements. Once it is present,
                ' the W, C and "TuttiContabilizzatiUguali" elements are expected to follow in this
                ' order.
                If reader.Name = "TipoContabilizzazioneH" Then
                    Me.TipoContabilizzazioneH = reader.ReadElementString("TipoContabilizzazioneH")
                    ' A negative stored value is replaced with NESSUNO, so a metering type is
                    ' never left below zero after loading.
                    If Me.TipoContabilizzazioneH < 0 Then Me.TipoContabilizzazioneH = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.NESSUNO
                    Me.TipoContabilizzazioneW = reader.ReadElementString("TipoContabilizzazioneW")
                    If Me.TipoContabilizzazioneW < 0 Then Me.TipoContabilizzazioneW = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_W.NESSUNO
                    Me.TipoContabilizzazioneC = reader.ReadElementString("TipoContabilizzazioneC")
                    If Me.TipoContabilizzazioneC < 0 Then Me.TipoContabilizzazioneC = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.NESSUNO
                    Me.TutteUICOntabilizzateUguale = reader.ReadElementString("TuttiContabilizzatiUguali")
                End If


                ' Nested objects read their own elements in the same order in which WriteXml
                ' writes them: Dati_Aggiuntivi, then Interventi, then BeneficiariBonus.
                Me.Dati_Aggiuntivi.ReadXml(reader)

                ' Interventi
                Me.Interventi.ReadXml(reader)

                Me.BeneficiariBonus.ReadXml(reader)

                ' Unità Chiusa? (Nasconde la classificazione nelle altre unità in Destinazione d'Uso)
                If reader.Name = "Chiusa" Then
                    ' When "Chiusa" is absent, the current value of Chiusa is left unchanged,
                    ' unlike the elements below, which reset to defaults.
                    Me.Chiusa = reader.ReadElementString("Chiusa")
                End If

                ' A missing "GUID_Palazzo" resets the value to an empty string. This matches
                ' WriteXml, which omits it when empty.
                If reader.Name = "GUID_Palazzo" Then
                    Me.GUID_Palazzo = reader.ReadElementString("GUID_Palazzo")
                Else
                    Me.GUID_Palazzo = ""
                End If

                ' Piano
                If reader.Name = "Piano" Then
                    Me.Piano = reader.ReadElementString("Piano")
                Else
                    Me.Piano = ""
                End If


                ' NPers
                If reader.Name = "Npers" Then
                    ' When "Npers" is absent, the default is one person. The same rule applies to
                    ' Isol, which defaults to Insufficiente, and Gen, which defaults to 1.
                    Me.NumeroPersone = reader.ReadElementString("Npers")
                Else
                    Me.NumeroPersone = 1
                End If


                ' Grado di Isolamento
                If reader.Name = "Isol" Then
                    Me.GradoIsolamento = reader.ReadElementString("Isol")
                Else
                    Me.GradoIsolamento = clRendimentiConsip.E_ISOLAMENTO.Insufficiente
                End If

                ' Generazione
                If reader.Name = "Gen" Then
                    Me.Generazione = Val(reader.ReadElementString("Gen"))
                Else
                    Me.Generazione = 1
                End If

                ' Closes the "Unita" element. All the optional reads above must have consumed
                ' their elements for this call to land on the end tag.
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Scrive le informazioni di questo oggetto sull'XmlWriter passato come parametro.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As XmlWriter)
            ' Errors while writing are swallowed, so a failing element is skipped and the output
            ' can be left incomplete without any signal to the caller.
            On Error Resume Next

            ' The element order written here is the order ReadXml expects. Adding or moving an
            ' element needs a matching guarded read in ReadXml.
            writer.WriteStartElement("Unita")
            writer.WriteElementString("pGUID", Me.GUID)
            writer.WriteElementString("pNome", Me.Nome)
            writer.WriteElementString("pNote", Me.Note)
            writer.WriteElementString("Edificio", Me.Edificio)
            writer.WriteElementString("Colore", ConvertToString(Me.Colore))
            Me.Superfici.WriteXml(writer)
            ' The backing fields are written with Str, which always uses "." and adds a leading
            ' space for non-negative values. ReadXml parses them back with Val.
            writer.WriteElementString("Superficie", Str(Me.p_Superficie_2013))
            writer.WriteElementString("Volume", Str(Me.p_VolumeLordo_H_2013))
            writer.WriteElementString("VolumeLordo_C_2013", Str(Me.VolumeLordo_C_2013))
            writer.WriteElementString("TipoContabilizzazioneH", Me.TipoContabilizzazioneH)
            writer.WriteElementString("TipoContabilizzazioneW", Me.TipoContabilizzazioneW)
            writer.WriteElementString("TipoContabilizzazioneC", Me.TipoContabilizzazioneC)
            writer.WriteElementString("TuttiContabilizzatiUguali", Me.TutteUICOntabilizzateUguale)

            Me.Dati_Aggiuntivi.WriteXml(writer)

            Me.Interventi.WriteXml(writer)

            Me.BeneficiariBonus.WriteXml(writer)

            writer.WriteElementString("Chiusa", Me.Chiusa)
            ' Empty GUID_Palazzo and Piano values are not written. ReadXml turns their absence
            ' back into an empty string.
            If Me.GUID_Palazzo <> "" Then writer.WriteElementString("GUID_Palazzo", Me.GUID_Palazzo)
            If Me.Piano <> "" Then writer.WriteElementString("Piano", Me.Piano)

            ' NumeroPersone, GradoIsolamento and Chiusa are written by implicit conversion to
            ' string and read back by implicit conversion in ReadXml.
            writer.WriteElementString("Npers", Me.NumeroPersone)
            writer.WriteElementString("Isol", Me.GradoIsolamento)
            writer.WriteElementString("Gen", Str(Me.Generazione))
            writer.WriteEndElement()
        End Sub
#End Region


#Region " Procedure varie "
        ''' <summary>
        ''' Restituisce una copia di questo oggetto.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' If Serializzatore.Clone throws, the error is swallowed and the function returns
            ' Nothing.
            On Error Resume Next
            ' The copy is produced by Serializzatore.Clone for this exact type. The result is a
            ' separate object with the same GUID, not a new identity.
            Return Serializzatore.Clone(Me, GetType(UnitàImmobiliare))
        End Function
        ''' <summary>
        ''' Returns the negation of Dati_Aggiuntivi.Check. It is True when that check returns False
        ''' and False when it returns True, and errore is passed straight through to it.
        ''' </summary>
        Private Function Check(ByRef errore As String) As Boolean
            On Error Resume Next

            Dim errori As New System.Text.StringBuilder
            Dim result As Boolean

            ' result starts as False, so OR-ing it with one value just takes that value.
            result = result Or Me.Dati_Aggiuntivi.Check(errore)

            Return Not result
        End Function
#End Region

        ''' <summary>
        ''' Uses the heated-zone collection passed in, not the project zones. It returns True at the
        ''' first zone of this unit that uses the ACS system GUID_SI in the given state, which
        ''' defaults to "STATODIFATTO".
        ''' </summary>
        Public Function Get_Utilizza_Un_SI_W(ZoneRiscaldate As clCollezione_ZoneRiscaldate, GUID_SI As String, Optional _Stato_ As String = "STATODIFATTO") As Boolean
            For Each tmpZona As clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(Me.GUID)
                If tmpZona.Get_Utilizza_Un_SI_W(GUID_SI, _Stato_) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Same search for the cooling system: the first zone of this unit that uses GUID_SI in the
        ''' given state returns True, and no zones returns False.
        ''' </summary>
        Public Function Get_Utilizza_Un_SI_C(ZoneRiscaldate As clCollezione_ZoneRiscaldate, GUID_SI As String, Optional _Stato_ As String = "STATODIFATTO") As Boolean
            For Each tmpZona As clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(Me.GUID)
                If tmpZona.Get_Utilizza_Un_SI_C(GUID_SI, _Stato_) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Same search for the heating system, again scanning only the zones that
        ''' ZoneRiscaldate.Get_Zone_DiUI returns for this unit's GUID.
        ''' </summary>
        Public Function Get_Utilizza_Un_SI_H(ZoneRiscaldate As clCollezione_ZoneRiscaldate, GUID_SI As String, Optional _Stato_ As String = "STATODIFATTO") As Boolean
            For Each tmpZona As clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(Me.GUID)
                If tmpZona.Get_Utilizza_Un_SI_H(GUID_SI, _Stato_) Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class


End Namespace
