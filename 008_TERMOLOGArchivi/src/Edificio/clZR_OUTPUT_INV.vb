' Holds a set of scalar, monthly (12-entry) and per-day (12 by 31) numeric results, plus four
' nested result objects, and saves them to XML in two separate ways. One way is the XmlSerializer
' attributes with short names o1 to o80. The other is the hand-written WriteXml/ReadXml pair,
' which uses longer element names and leaves out most zero values. Azzero returns every field and
' nested object to its starting state, so an instance can be reused. ReadXml reads elements
' strictly in the order WriteXml writes them, so a new field must go in the same position in both
' methods.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Componente
Namespace Edificio
''' <summary>
''' The XmlSerializer names below (o1, o2 and so on) differ from the element names used by the
''' custom WriteXml/ReadXml, so XML from one path cannot be read by the other.
''' </summary>
<Serializable()>
<XmlRoot("ZR_I_Out")>
Public Class clZR_OUTPUT_INV
    ''' <summary>
    ''' The arrays are already zeroed by their declarations; the explicit Nothing only restates the
    ''' default for the clZonaConfinante reference.
    ''' </summary>
    Sub New()
        SerraVersoLaQualeDisperdo_2012 = Nothing
    End Sub

    <XmlAttribute("o1")> Public Property Cm_J_K As Double
    <XmlAttribute("o2")> Public Property sommaAreaDisperdente_perCM As Double

    <XmlAttribute("o3")> Public Property Aw As Double

    ''' <summary>
    ''' The custom WriteXml/ReadXml neither write nor read this reference; only the XmlSerializer
    ''' path carries it, and Azzero sets it back to Nothing.
    ''' </summary>
    <XmlElement("serra")> Public Property SerraVersoLaQualeDisperdo_2012 As clZonaConfinante

    <XmlAttribute("o4")> Public Property qve_Risc_2012 As Double
    <XmlAttribute("o5")> Public Property qve_Raff_2012 As Double
    ''' <summary>
    ''' Each array declared with (11) holds 12 entries, indices 0 to 11. Azzero, ReadXml and
    ''' WriteXml all loop or clear over exactly these 12 entries.
    ''' </summary>
    <XmlElement("o6")> Public tau_Risc(11) As Single
    <XmlElement("o7")> Public tau_Raff(11) As Single


    <XmlElement("o8")> Public Hd_Risc(11) As Single
    <XmlElement("o9")> Public Hd_Risc_Serramenti(11) As Single
    <XmlAttribute("o10")> Public Property Hd_Raff As Double
    <XmlAttribute("o11")> Public Property Hv_picco As Double
    <XmlAttribute("o12")> Public Property Htia As Double
    <XmlAttribute("o13")> Public Property Hg As Double
    <XmlAttribute("o14")> Public Property Hg_HT As Double
    <XmlAttribute("o15")> Public Property Bve_picco_2012 As Double


    ''' <summary>
    ''' In the custom XML, Hv_RIF_risc is stored under 'Hv_risc' and Hv_EFF_risc under
    ''' 'Hv_RIF_risc', and the raff pair follows the same pattern. When renaming, both methods must
    ''' keep this crossed mapping.
    ''' </summary>
    <XmlElement("o16")> Public Qve_risc_2013(11) As Single
    <XmlElement("o17")> Public Hv_EFF_risc(11) As Single
    <XmlElement("o18")> Public Hv_RIF_risc(11) As Single
    <XmlElement("o19")> Public Ha_risc(11) As Single
    <XmlElement("o20")> Public Ha_risc_HT(11) As Single
    <XmlElement("o21")> Public Bve_risc_2012(11) As Single
    <XmlElement("o22")> Public Qve_raff_2013(11) As Single
    <XmlElement("o23")> Public Hv_EFF_raff(11) As Single
    <XmlElement("o24")> Public Hv_RIF_raff(11) As Single
    <XmlElement("o25")> Public Ha_raff(11) As Single
    <XmlElement("o26")> Public Bve_raff_2012(11) As Single

    ''' <summary>
    ''' Htr_risc_HT is stored under 'Htr_riscver' in the custom XML.
    ''' </summary>
    <XmlElement("o27")> Public Htr_risc(11) As Single
    <XmlElement("o28")> Public Htr_risc_HT(11) As Single
    <XmlElement("o29")> Public Htr_raff(11) As Single

    <XmlElement("o30")> Public H_risc(11) As Single
    <XmlElement("o31")> Public H_raff(11) As Single

    ''' <summary>
    ''' Hu_2012 is stored under 'HuComeSommaZoneNON' in the custom XML.
    ''' </summary>
    <XmlAttribute("o32")> Public Property Hu_2012 As Double
    <XmlAttribute("o33")> Public Property Hu_Risc_2013 As Double
    <XmlAttribute("o34")> Public Property Hu_Risc_2013_HT As Double
    <XmlAttribute("o35")> Public Property Hu_Raff_2013 As Double
    <XmlElement("o36")> Public Qr_2012(11) As Single
    <XmlElement("o37")> Public Qr_Risc_Potenza_2013(11) As Single
    <XmlElement("o38")> Public Qr_Raff_Potenza_2013(11) As Single

    ''' <summary>
    ''' WriteXml always writes these dates, as ToOADate numbers, even when they still hold the
    ''' sentinel from this initializer; Azzero restores the same sentinel.
    ''' </summary>
    <XmlAttribute("o39")> Public Property primoGiornoH As Date = CDate("01/01/1900")
    <XmlAttribute("o40")> Public Property ultimoGiornoH As Date = CDate("01/01/1900")
    <XmlElement("o41")> Public ggMeseRiscaldamento(11) As Double
    <XmlElement("o42")> Public Temperatura_MediaMensile_Esterna_H(11) As Double
    ''' <summary>
    ''' The nested result objects are created here, so Azzero, ReadXml and WriteXml can call into
    ''' them without checking for Nothing.
    ''' </summary>
    <XmlElement("outHp")> Public Property risultatiHprimo As New clZR_OUTPUT_INV_H_DoppioCalcolo
    <XmlElement("outH")> Public Property risultatiH As New clZR_OUTPUT_INV_H_DoppioCalcolo
    <XmlElement("o43")> Public QH_nd_EFF_192(11) As Single
    ''' <summary>
    ''' Daily arrays are 12 months by 31 days (0-30) whatever the real month length. The code
    ''' reaches them through the indexed properties below, not directly.
    ''' </summary>
    <XmlElement("o44")> Public pgammaH_day(11, 30) As Single
    <XmlElement("o45")> Public pgammaH_Verificato_day(11, 30) As Boolean
    <XmlElement("o46")> Public gammaH_limite(11) As Single
    <XmlElement("o47")> Public QSol_Da_ZNR_H_2013(11) As Single
    <XmlElement("o48")> Public QSol_Da_ZNR_C_2013(11) As Single
    <XmlElement("o49")> Public QSol_i_Da_SERRA_H_2013(11) As Single
    <XmlElement("o50")> Public QSol_i_Da_SERRA_C_2013(11) As Single
    <XmlElement("o51")> Public QSol_e_Da_SERRA_H_2013(11) As Single
    <XmlElement("o52")> Public QSol_e_Da_SERRA_C_2013(11) As Single
    <XmlElement("o53")> Public aH(11) As Single

    <XmlAttribute("o54")> Public Property primoGiornoC As Date = CDate("01/01/1900")
    <XmlAttribute("o55")> Public Property ultimoGiornoC As Date = CDate("01/01/1900")
    <XmlElement("o56")> Public ggMeseRaffrescamento(11) As Double
    <XmlElement("o57")> Public Temperatura_MediaMensile_Esterna_C(11) As Double
    <XmlElement("outCp")> Public Property risultatiCprimo As New clZR_OUTPUT_INV_C_DoppioCalcolo
    <XmlElement("outC")> Public Property risultatiC As New clZR_OUTPUT_INV_C_DoppioCalcolo
    <XmlElement("o58")> Public QC_nd_EFF_192(11) As Single
    <XmlElement("o59")> Public contributo_raff_2012(11) As Single
    <XmlElement("o60")> Public pgammaC_day(11, 30) As Single
    <XmlElement("o61")> Public pUnoSu_gammaC_day(11, 30) As Single
    <XmlElement("o62")> Public pgammaC_Verificato_day(11, 30) As Boolean
    <XmlElement("o63")> Public gammaC_limite(11) As Single
    <XmlElement("o64")> Public UnoSu_gammaC_limite(11) As Single
    <XmlElement("o65")> Public aC(11) As Single
    <XmlElement("o66")> Public fC(11) As Single
    <XmlElement("o67")> Public Temperatura_MediaMensile_Interna(11) As Single

    <XmlAttribute("o68")> Public Property QInt_2013 As Double
    <XmlAttribute("o69")> Public Property QprimoOth_2013 As Double
    <XmlAttribute("o70")> Public Property Qhw_2013 As Double
    <XmlAttribute("o71")> Public Property Cr As Double
    ''' <summary>
    ''' ReadXml replaces this list rather than appending to it. WriteXml writes one element per
    ''' entry, so an empty list writes nothing and reads back empty.
    ''' </summary>
    <XmlArray("o72")> <XmlArrayItem("q")> Public Property Qhw_2013_a As New List(Of Double)
    <XmlAttribute("o73")> Public Property Qhw_2013_b As Double
    <XmlAttribute("o74")> Public Property Qhw_2013_SUtile_UI_tutteLeZR As Double
    <XmlAttribute("o75")> Public Property Qhw_2013_SUtile_UI_ZRconACS As Double
    <XmlAttribute("o76")> Public Property Qhw_2013_Qhw_UI As Double
    <XmlArray("o77")> <XmlArrayItem("q")> Public Property Qhw_2013_Vw As New List(Of Double)
    <XmlArray("o78")> <XmlArrayItem("q")> Public Property Qhw_2013_Nu As New List(Of Double)
    <XmlAttribute("o79")> Public Property Asol_est_LUGLIO As Double
    <XmlAttribute("o80")> Public Property DeltaChiusure As Double

    ''' <summary>
    ''' This is the default property, so Me(mese, giorno) in ReadXml and WriteXml resolves here. An
    ''' index outside 0-11 or 0-30 raises the array's IndexOutOfRangeException.
    ''' </summary>
    <XmlIgnore()> Default Public Property gammaH_day(mese As Integer, giorno As Integer) As Single
        Get
            gammaH_day = pgammaH_day(mese, giorno)
        End Get
        Set(value As Single)
            pgammaH_day(mese, giorno) = value
        End Set
    End Property

    Public Property gammaH_Verificato_day(mese As Integer, giorno As Integer) As Boolean
        Get
            gammaH_Verificato_day = pgammaH_Verificato_day(mese, giorno)
        End Get
        Set(value As Boolean)
            pgammaH_Verificato_day(mese, giorno) = value
        End Set
    End Property

    ''' <summary>
    ''' This wraps the backing array with no range or value checks; UnoSu_gammaC_day below works the
    ''' same way on its own array.
    ''' </summary>
    Public Property gammaC_day(mese As Integer, giorno As Integer) As Single
        Get
            gammaC_day = pgammaC_day(mese, giorno)
        End Get
        Set(value As Single)
            pgammaC_day(mese, giorno) = value
        End Set
    End Property

    Public Property UnoSu_gammaC_day(mese As Integer, giorno As Integer) As Single
        Get
            UnoSu_gammaC_day = pUnoSu_gammaC_day(mese, giorno)
        End Get
        Set(value As Single)
            pUnoSu_gammaC_day(mese, giorno) = value
        End Set
    End Property

    ''' <summary>
    ''' This property exposes a Boolean array as Single. Under VB conversion, False reads as 0 and
    ''' True as -1, and storing any nonzero value gives True. WriteXml and ReadXml rely on this
    ''' numeric form for the 'e' elements.
    ''' </summary>
    Public Property gammaC_Verificato_day(mese As Integer, giorno As Integer) As Single
        Get
            gammaC_Verificato_day = pgammaC_Verificato_day(mese, giorno)
        End Get
        Set(value As Single)
            pgammaC_Verificato_day(mese, giorno) = value
        End Set
    End Property

#Region "proprieta di sintesi"

#Region "funzioni private per compatibilita col vecchio modo di calcolare solo Hu ed H separati"

    ''' <summary>
    ''' This returns the same risultatiH seasonal value whatever CosaCalcolo holds.
    ''' </summary>
    ReadOnly Property Get_QH_nd_Stagionale_IMPIANTO(ByVal CosaCalcolo As ClGlobal.E_COSA_CALCOLO) As Double
        Get
            Get_QH_nd_Stagionale_IMPIANTO = risultatiH.QH_nd_Stagionale
        End Get
    End Property

    ''' <summary>
    ''' nMese is passed straight to risultatiH.QH_nd as the index; CosaCalcolo does not affect the
    ''' result.
    ''' </summary>
    ReadOnly Property Get_QH_nd_IMPIANTO(ByVal CosaCalcolo As ClGlobal.E_COSA_CALCOLO, ByVal nMese As Integer) As Double
        Get
            Get_QH_nd_IMPIANTO = risultatiH.QH_nd(nMese)
        End Get
    End Property

    ''' <summary>
    ''' This returns risultatiC's seasonal value whatever CosaCalcolo holds.
    ''' </summary>
    ReadOnly Property Get_QC_nd_Stagionale_IMPIANTO(ByVal CosaCalcolo As ClGlobal.E_COSA_CALCOLO) As Double
        Get
            Get_QC_nd_Stagionale_IMPIANTO = risultatiC.QC_nd_Stagionale
        End Get
    End Property

    ''' <summary>
    ''' nMese is passed straight to risultatiC.QC_nd; CosaCalcolo does not affect the result.
    ''' </summary>
    ReadOnly Property Get_QC_nd_IMPIANTO(ByVal CosaCalcolo As ClGlobal.E_COSA_CALCOLO, ByVal nMese As Integer) As Double
        Get
            Get_QC_nd_IMPIANTO = risultatiC.QC_nd(nMese)
        End Get
    End Property

#End Region


#End Region


    ''' <summary>
    ''' The 12 monthly values are summed again on every read, with nothing cached. For example, 31,
    ''' 28 and 31 in the first three months and zero elsewhere give 90.
    ''' </summary>
    ReadOnly Property ggTotaliRiscaldamento As Double
        Get
            ggTotaliRiscaldamento = 0
            For i = 0 To 11
                ggTotaliRiscaldamento += ggMeseRiscaldamento(i)
            Next

        End Get
    End Property
    ''' <summary>
    ''' This is recomputed on each access in the same way from the 12 cooling-month values.
    ''' </summary>
    ReadOnly Property ggTotaliRaffrescamento As Double
        Get
            ggTotaliRaffrescamento = 0
            For i = 0 To 11
                ggTotaliRaffrescamento += ggMeseRaffrescamento(i)
            Next
        End Get
    End Property

    ''' <summary>
    ''' This adds the 12 Single monthly values into a Double total on every access.
    ''' </summary>
    ReadOnly Property QC_nd_EFF_192_Stagionale As Double
        Get
            QC_nd_EFF_192_Stagionale = 0
            For i = 0 To 11
                QC_nd_EFF_192_Stagionale += QC_nd_EFF_192(i)
            Next

        End Get
    End Property
    ''' <summary>
    ''' This is the heating counterpart, summed the same way over QH_nd_EFF_192.
    ''' </summary>
    ReadOnly Property QH_nd_EFF_192_Stagionale As Double
        Get
            QH_nd_EFF_192_Stagionale = 0
            For i = 0 To 11
                QH_nd_EFF_192_Stagionale += QH_nd_EFF_192(i)
            Next

        End Get
    End Property

    ''' <summary>
    ''' Resets every field, including the nested result objects through their Azzera, and sets the
    ''' dates back to the sentinel. Call it before ReadXml when a clean load is wanted, because
    ''' ReadXml leaves untouched any field whose element is absent.
    ''' </summary>
    Sub Azzero()
        ' A failing statement is skipped and the reset continues with the next one, so one failure
        ' does not stop the remaining fields from being cleared.
        On Error Resume Next
        Cm_J_K = 0
        sommaAreaDisperdente_perCM = 0
        Aw = 0


        SerraVersoLaQualeDisperdo_2012 = Nothing

        qve_Risc_2012 = 0
        qve_Raff_2012 = 0
        ' A length of 12 clears the whole 0-11 array.
        Array.Clear(tau_Risc, 0, 12)
        Array.Clear(tau_Raff, 0, 12)

        Array.Clear(Hd_Risc, 0, 12)
        Array.Clear(Hd_Risc_Serramenti, 0, 12)
        Hd_Raff = 0
        Hv_picco = 0
        Htia = 0
        Hg = 0
        Hg_HT = 0
        Bve_picco_2012 = 0

        Array.Clear(Qve_risc_2013, 0, 12)
        Array.Clear(Hv_EFF_risc, 0, 12)
        Array.Clear(Hv_RIF_risc, 0, 12)
        Array.Clear(Ha_risc, 0, 12)
        Array.Clear(Ha_risc_HT, 0, 12)
        Array.Clear(Bve_risc_2012, 0, 12)

        Array.Clear(Qve_raff_2013, 0, 12)
        Array.Clear(Hv_EFF_raff, 0, 12)
        Array.Clear(Hv_RIF_raff, 0, 12)
        Array.Clear(Ha_raff, 0, 12)
        Array.Clear(Bve_raff_2012, 0, 12)

        Array.Clear(Htr_risc, 0, 12)
        Array.Clear(Htr_risc_HT, 0, 12)

        Array.Clear(Htr_raff, 0, 12)

        Array.Clear(H_risc, 0, 12)

        Array.Clear(H_raff, 0, 12)

        Hu_2012 = 0
        Hu_Risc_2013 = 0
        Hu_Risc_2013_HT = 0
        Hu_Raff_2013 = 0
        Array.Clear(Qr_2012, 0, 12)
        Array.Clear(Qr_Risc_Potenza_2013, 0, 12)
        Array.Clear(Qr_Raff_Potenza_2013, 0, 12)
        ' The string converts implicitly to Date, giving the same sentinel as the property
        ' initializers.
        primoGiornoH = "01/01/1900"
        ultimoGiornoH = "01/01/1900"
        Array.Clear(ggMeseRiscaldamento, 0, 12)
        Array.Clear(Temperatura_MediaMensile_Esterna_H, 0, 12)
        ' The nested objects are reset in place rather than replaced, so outside references to
        ' them stay valid.
        risultatiHprimo.Azzera()
        risultatiH.Azzera()
        Array.Clear(QH_nd_EFF_192, 0, 12)

        ' Daily cells are reset one by one through the indexed properties, covering 12 × 31 = 372
        ' cells per array.
        For i = 0 To 11
            For j = 0 To 30
                gammaH_day(i, j) = 0
                gammaH_Verificato_day(i, j) = False
            Next
        Next
        Array.Clear(gammaH_limite, 0, 12)
        Array.Clear(QSol_Da_ZNR_H_2013, 0, 12)
        Array.Clear(QSol_Da_ZNR_C_2013, 0, 12)

        Array.Clear(QSol_i_Da_SERRA_H_2013, 0, 12)
        Array.Clear(QSol_i_Da_SERRA_C_2013, 0, 12)
        Array.Clear(QSol_e_Da_SERRA_H_2013, 0, 12)
        Array.Clear(QSol_e_Da_SERRA_C_2013, 0, 12)

        Array.Clear(aH, 0, 12)

        primoGiornoC = "01/01/1900"
        ultimoGiornoC = "01/01/1900"
        Array.Clear(ggMeseRaffrescamento, 0, 12)
        Array.Clear(Temperatura_MediaMensile_Esterna_C, 0, 12)
        risultatiCprimo.Azzera()
        risultatiC.Azzera()
        Array.Clear(QC_nd_EFF_192, 0, 12)
        Array.Clear(contributo_raff_2012, 0, 12)

        For i = 0 To 11
            For j = 0 To 30
                gammaC_day(i, j) = 0
                UnoSu_gammaC_day(i, j) = 0
                ' Assigning 0 through the Single-typed property stores False in the Boolean array.
                gammaC_Verificato_day(i, j) = 0
            Next
        Next
        Array.Clear(gammaC_limite, 0, 12)
        Array.Clear(UnoSu_gammaC_limite, 0, 12)
        Array.Clear(aC, 0, 12)
        Array.Clear(fC, 0, 12)
        Array.Clear(Temperatura_MediaMensile_Interna, 0, 12)
        QInt_2013 = 0
        QprimoOth_2013 = 0
        Asol_est_LUGLIO = 0
        DeltaChiusure = 0
        Cr = 0
        Qhw_2013 = 0
        ' The lists are emptied in place, keeping the same List instances.
        Qhw_2013_a.Clear()

        Qhw_2013_b = 0
        Qhw_2013_SUtile_UI_tutteLeZR = 0
        Qhw_2013_SUtile_UI_ZRconACS = 0
        Qhw_2013_Qhw_UI = 0
        Qhw_2013_Vw.Clear()
        Qhw_2013_Nu.Clear()

    End Sub

    ''' <summary>
    ''' Rebuilds the state written by WriteXml. Every element is optional, because WriteXml leaves
    ''' out zeros. Each step reads only when reader.Name equals the name expected next, so an absent
    ''' element leaves its field as it was. Matching is by position, so if an element arrives out of
    ''' order, every later check fails against it.
    ''' </summary>
    Sub ReadXml(reader As System.Xml.XmlReader)
        ' Any exception is swallowed and execution resumes at the next statement, for example a
        ' failing ReadEndElement on unexpected input. Malformed input therefore gives partly
        ' filled data, not an error.
        On Error Resume Next
        ' Nothing is read unless the reader is positioned on the wrapper element that WriteXml
        ' writes.
        If reader.Name = "clZR_OUTPUT_INV" Then
            reader.ReadStartElement("clZR_OUTPUT_INV")
            ' Val always uses '.' as the decimal separator and ignores the leading space that Str
            ' puts before positive numbers. For example, Str(2.5) writes ' 2.5' and Val reads it
            ' back as 2.5, whatever the current culture.
            If reader.Name = "Cm_J_K" Then Cm_J_K = Val(reader.ReadElementString("Cm_J_K"))
            If reader.Name = "sommaAreaDisperdente_perCM" Then sommaAreaDisperdente_perCM = Val(reader.ReadElementString("sommaAreaDisperdente_perCM"))

            If reader.Name = "Aw" Then Aw = Val(reader.ReadElementString("Aw"))

            If reader.Name = "qve_Risc_2012" Then qve_Risc_2012 = Val(reader.ReadElementString("qve_Risc_2012"))

            If reader.Name = "qve_Raff_2012" Then qve_Raff_2012 = Val(reader.ReadElementString("qve_Raff_2012"))

            ' Within each month, elements come in the writer's interleaved order: tau_Risc,
            ' tau_Raff, Hd_Risc, Hd_Risc_Serr for month 0, then the same set for month 1, and so
            ' on.
            For i = 0 To 11
                If reader.Name = "tau_Risc" & i Then tau_Risc(i) = Val(reader.ReadElementString("tau_Risc" & i))


                If reader.Name = "tau_Raff" & i Then tau_Raff(i) = Val(reader.ReadElementString("tau_Raff" & i))


                If reader.Name = "Hd_Risc" & i Then Hd_Risc(i) = Val(reader.ReadElementString("Hd_Risc" & i))

                ' An 'Hd_Risc_HT' element, which WriteXml does not write, is read and discarded so
                ' it does not block the following matches.
                If reader.Name = "Hd_Risc_HT" & i Then reader.ReadElementString("Hd_Risc_HT" & i)
                If reader.Name = "Hd_Risc_Serr" & i Then Hd_Risc_Serramenti(i) = Val(reader.ReadElementString("Hd_Risc_Serr" & i))

            Next

            If reader.Name = "Hd_Raff" Then Hd_Raff = Val(reader.ReadElementString("Hd_Raff"))

            If reader.Name = "Hv_picco" Then Hv_picco = Val(reader.ReadElementString("Hv_picco"))

            If reader.Name = "Htia" Then Htia = Val(reader.ReadElementString("Htia"))

            If reader.Name = "Hg" Then Hg = Val(reader.ReadElementString("Hg"))

            If reader.Name = "Hg_HT" Then Hg_HT = Val(reader.ReadElementString("Hg_HT"))

            If reader.Name = "Bve_picco_2012" Then Bve_picco_2012 = Val(reader.ReadElementString("Bve_picco_2012"))


            For i = 0 To 11
                If reader.Name = "Qve_risc_2013" & i Then Qve_risc_2013(i) = Val(reader.ReadElementString("Qve_risc_2013" & i))


                ' The names are crossed: 'Hv_risc' fills Hv_RIF_risc and 'Hv_RIF_risc' fills
                ' Hv_EFF_risc, matching WriteXml.
                If reader.Name = "Hv_risc" & i Then Hv_RIF_risc(i) = Val(reader.ReadElementString("Hv_risc" & i))
                If reader.Name = "Hv_RIF_risc" & i Then Hv_EFF_risc(i) = Val(reader.ReadElementString("Hv_RIF_risc" & i))


                If reader.Name = "Ha_risc_2012" & i Then Ha_risc(i) = Val(reader.ReadElementString("Ha_risc_2012" & i))
                If reader.Name = "Ha_risc_2012_HT" & i Then Ha_risc_HT(i) = Val(reader.ReadElementString("Ha_risc_2012_HT" & i))

                If reader.Name = "Bve_risc_2012" & i Then Bve_risc_2012(i) = Val(reader.ReadElementString("Bve_risc_2012" & i))

                If reader.Name = "Qve_raff_2013" & i Then Qve_raff_2013(i) = Val(reader.ReadElementString("Qve_raff_2013" & i))


                ' The raff pair uses the same crossed mapping as the risc pair above.
                If reader.Name = "Hv_raff" & i Then Hv_RIF_raff(i) = Val(reader.ReadElementString("Hv_raff" & i))

                If reader.Name = "Hv_RIF_raff" & i Then Hv_EFF_raff(i) = Val(reader.ReadElementString("Hv_RIF_raff" & i))


                If reader.Name = "Ha_raff_2012" & i Then Ha_raff(i) = Val(reader.ReadElementString("Ha_raff_2012" & i))


                If reader.Name = "Bve_raff_2012" & i Then Bve_raff_2012(i) = Val(reader.ReadElementString("Bve_raff_2012" & i))


                If reader.Name = "Htr_risc" & i Then Htr_risc(i) = Val(reader.ReadElementString("Htr_risc" & i))
                ' 'Htr_riscver' is the stored name for Htr_risc_HT.
                If reader.Name = "Htr_riscver" & i Then Htr_risc_HT(i) = Val(reader.ReadElementString("Htr_riscver" & i))
                If reader.Name = "Htr_raff" & i Then Htr_raff(i) = Val(reader.ReadElementString("Htr_raff" & i))

                If reader.Name = "H_risc" & i Then H_risc(i) = Val(reader.ReadElementString("H_risc" & i))
                If reader.Name = "H_raff" & i Then H_raff(i) = Val(reader.ReadElementString("H_raff" & i))
            Next

            ' 'HuComeSommaZoneNON' is the stored name for Hu_2012.
            If reader.Name = "HuComeSommaZoneNON" Then Hu_2012 = Val(reader.ReadElementString("HuComeSommaZoneNON"))

            If reader.Name = "Hu_Risc_2013" Then Hu_Risc_2013 = Val(reader.ReadElementString("Hu_Risc_2013"))
            If reader.Name = "Hu_Risc_2013_HT" Then Hu_Risc_2013_HT = Val(reader.ReadElementString("Hu_Risc_2013_HT"))
            If reader.Name = "Hu_Raff_2013" Then Hu_Raff_2013 = Val(reader.ReadElementString("Hu_Raff_2013"))

            For i = 0 To 11
                If reader.Name = "Qr" & i Then Qr_2012(i) = Val(reader.ReadElementString("Qr" & i))

                If reader.Name = "Qr_Risc_Potenza_2013" & i Then Qr_Risc_Potenza_2013(i) = Val(reader.ReadElementString("Qr_Risc_Potenza_2013" & i))

                If reader.Name = "Qr_Raff_Potenza_2013" & i Then Qr_Raff_Potenza_2013(i) = Val(reader.ReadElementString("Qr_Raff_Potenza_2013" & i))
            Next

            ' The date comes back from the ToOADate number through Date.FromOADate.
            If reader.Name = "primoGiornoH" Then primoGiornoH = Date.FromOADate(Val(reader.ReadElementString("primoGiornoH")))
            If reader.Name = "ultimoGiornoH" Then ultimoGiornoH = Date.FromOADate(Val(reader.ReadElementString("ultimoGiornoH")))

            For i = 0 To 11
                If reader.Name = "Temperatura_MediaMensile_Esterna_H" & i Then Temperatura_MediaMensile_Esterna_H(i) = Val(reader.ReadElementString("Temperatura_MediaMensile_Esterna_H" & i))


                If reader.Name = "ggMeseRiscaldamento" & i Then ggMeseRiscaldamento(i) = Val(reader.ReadElementString("ggMeseRiscaldamento" & i))

                If reader.Name = "QSol_Da_ZNR_Risc_2013" & i Then QSol_Da_ZNR_H_2013(i) = Val(reader.ReadElementString("QSol_Da_ZNR_Risc_2013" & i))
                If reader.Name = "QSol_Da_ZNR_Raff_2013" & i Then QSol_Da_ZNR_C_2013(i) = Val(reader.ReadElementString("QSol_Da_ZNR_Raff_2013" & i))

                If reader.Name = "QSol_i_Da_SERRA_H_2013" & i Then QSol_i_Da_SERRA_H_2013(i) = Val(reader.ReadElementString("QSol_i_Da_SERRA_H_2013" & i))
                If reader.Name = "QSol_i_Da_SERRA_C_2013" & i Then QSol_i_Da_SERRA_C_2013(i) = Val(reader.ReadElementString("QSol_i_Da_SERRA_C_2013" & i))
                If reader.Name = "QSol_e_Da_SERRA_H_2013" & i Then QSol_e_Da_SERRA_H_2013(i) = Val(reader.ReadElementString("QSol_e_Da_SERRA_H_2013" & i))
                If reader.Name = "QSol_e_Da_SERRA_C_2013" & i Then QSol_e_Da_SERRA_C_2013(i) = Val(reader.ReadElementString("QSol_e_Da_SERRA_C_2013" & i))


                If reader.Name = "aH" & i Then aH(i) = Val(reader.ReadElementString("aH" & i))

                If reader.Name = "gammaH_limite" & i Then gammaH_limite(i) = Val(reader.ReadElementString("gammaH_limite" & i))
            Next

            If reader.Name = "primoGiornoC" Then primoGiornoC = Date.FromOADate(Val(reader.ReadElementString("primoGiornoC")))
            If reader.Name = "ultimoGiornoC" Then ultimoGiornoC = Date.FromOADate(Val(reader.ReadElementString("ultimoGiornoC")))

            For i = 0 To 11
                If reader.Name = "Temperatura_MediaMensile_Esterna_C" & i Then Temperatura_MediaMensile_Esterna_C(i) = Val(reader.ReadElementString("Temperatura_MediaMensile_Esterna_C" & i))


                If reader.Name = "ggMeseRaffrescamento" & i Then ggMeseRaffrescamento(i) = Val(reader.ReadElementString("ggMeseRaffrescamento" & i))

                ' 'QC_nd_EFF' is the stored name for QC_nd_EFF_192.
                If reader.Name = "QC_nd_EFF" & i Then QC_nd_EFF_192(i) = Val(reader.ReadElementString("QC_nd_EFF" & i))

                If reader.Name = "contributo_raff_2012" & i Then contributo_raff_2012(i) = Val(reader.ReadElementString("contributo_raff_2012" & i))

                If reader.Name = "gammaC_limite" & i Then gammaC_limite(i) = Val(reader.ReadElementString("gammaC_limite" & i))


                If reader.Name = "UnoSu_gammaC_limite" & i Then UnoSu_gammaC_limite(i) = Val(reader.ReadElementString("UnoSu_gammaC_limite" & i))
                If reader.Name = "aC" & i Then aC(i) = Val(reader.ReadElementString("aC" & i))

                If reader.Name = "fC" & i Then fC(i) = Val(reader.ReadElementString("fC" & i))

                ' QH_nd_EFF is read inside the cooling loop because WriteXml writes it there,
                ' right after fC.
                If reader.Name = "QH_nd_EFF" & i Then
                    QH_nd_EFF_192(i) = Val(reader.ReadElementString("QH_nd_EFF" & i))
                End If

                ' After an 's' marker, day values use short names followed by the month and day
                ' digits: a = gammaH_day, b = gammaC_day, c = UnoSu_gammaC_day, d =
                ' gammaH_Verificato_day and e = gammaC_Verificato_day. The long indexed names are
                ' accepted as well.
                If reader.Name = "s" Then
                    reader.ReadElementString("s")
                    Dim ss As String
                    For j = 0 To 30
                        ' The suffix is unique only within one month: month 1 day 11 and month 11
                        ' day 1 both give '111'. This causes no clash, because each month's loop
                        ' is matched only against its own i.
                        ss = i.ToString & j.ToString
                        If reader.Name = "a" & ss OrElse reader.Name = "gammaH_day" & ss Then
                            ' ReadElementString without a name reads whichever of the two accepted
                            ' names is current. Me(i, j) goes through the default gammaH_day
                            ' property.
                            Me(i, j) = Val(reader.ReadElementString)
                        End If

                        If reader.Name = "b" & ss OrElse reader.Name = "gammaC_day" & ss Then
                            gammaC_day(i, j) = CSng(Val(reader.ReadElementString))
                        End If
                        If reader.Name = "c" & ss OrElse reader.Name = "UnoSu_gammaC_day" & ss Then
                            UnoSu_gammaC_day(i, j) = CSng(Val(reader.ReadElementString))
                        End If

                        If reader.Name = "d" & ss OrElse reader.Name = "gammaH_Verificato_day" & ss Then
                            ' The element text is converted implicitly to Boolean.
                            gammaH_Verificato_day(i, j) = reader.ReadElementString
                        End If
                        If reader.Name = "e" & ss OrElse reader.Name = "gammaC_Verificato_day" & ss Then
                            ' The text goes into a Single-typed property, so it is converted to a
                            ' number first. A nonzero value such as the '-1' written for True is
                            ' then stored as True.
                            gammaC_Verificato_day(i, j) = reader.ReadElementString
                        End If
                    Next
                Else
                    ' Without the marker, elements carry no index. Each one goes to the day j at
                    ' which it becomes the current element, checked in the same order as the
                    ' short-name branch.
                    For j = 0 To 30
                        If reader.Name = "gammaH_day" Then
                            Me(i, j) = Val(reader.ReadElementString("gammaH_day"))
                        End If

                        If reader.Name = "gammaC_day" Then
                            gammaC_day(i, j) = CSng(Val(reader.ReadElementString("gammaC_day")))
                        End If
                        If reader.Name = "UnoSu_gammaC_day" Then
                            UnoSu_gammaC_day(i, j) = CSng(Val(reader.ReadElementString("UnoSu_gammaC_day")))
                        End If

                        If reader.Name = "gammaH_Verificato_day" Then
                            gammaH_Verificato_day(i, j) = reader.ReadElementString("gammaH_Verificato_day")
                        End If
                        If reader.Name = "gammaC_Verificato_day" Then
                            gammaC_Verificato_day(i, j) = reader.ReadElementString("gammaC_Verificato_day")
                        End If
                    Next
                End If
            Next

            ' When wrappers are present, as WriteXml writes them, each nested object reads inside
            ' its own wrapper. The conditional ReadEndElement closes a wrapper only when the
            ' nested ReadXml has stopped on its end tag. Only the first wrapper is tested; the
            ' other three are expected in the fixed order H, Hprimo, C, Cprimo.
            If reader.Name = "risultatiH" Then

                reader.ReadStartElement("risultatiH")
                risultatiH.ReadXml(reader)
                If reader.Name = "risultatiH" Then reader.ReadEndElement()
                reader.ReadStartElement("risultatiHprimo")
                risultatiHprimo.ReadXml(reader)
                If reader.Name = "risultatiHprimo" Then reader.ReadEndElement()

                reader.ReadStartElement("risultatiC")
                risultatiC.ReadXml(reader)
                If reader.Name = "risultatiC" Then reader.ReadEndElement()
                reader.ReadStartElement("risultatiCprimo")
                risultatiCprimo.ReadXml(reader)
                If reader.Name = "risultatiCprimo" Then reader.ReadEndElement()
            Else
                ' Without wrappers, the four nested objects read their content directly, in the
                ' same order.
                risultatiH.ReadXml(reader)
                risultatiHprimo.ReadXml(reader)
                risultatiC.ReadXml(reader)
                risultatiCprimo.ReadXml(reader)
            End If

            If reader.Name = "QInt_2013" Then QInt_2013 = Val(reader.ReadElementString("QInt_2013"))
            If reader.Name = "QprimoOth_2013" Then QprimoOth_2013 = Val(reader.ReadElementString("QprimoOth_2013"))
            If reader.Name = "Asol_est_LUGLIO" Then Asol_est_LUGLIO = Val(reader.ReadElementString("Asol_est_LUGLIO"))
            If reader.Name = "DeltaC" Then
                DeltaChiusure = Val(reader.ReadElementString("DeltaC"))
            End If
            If reader.Name = "Qhw_2013" Then Qhw_2013 = Val(reader.ReadElementString("Qhw_2013"))
            ' Unlike the other scalars, Cr is set to 0 when its element is absent instead of
            ' keeping its previous value.
            If reader.Name = "Cr" Then
                Cr = Val(reader.ReadElementString("Cr"))
            Else
                Cr = 0
            End If

            ' The list is replaced, and each consecutive bare 'a' element adds one entry. The
            ' indexed day elements starting with 'a' were consumed earlier, so a bare 'a' here can
            ' only be a list entry.
            Qhw_2013_a = New List(Of Double)
            While reader.Name = "a"
                Qhw_2013_a.Add(Val(reader.ReadElementString("a")))
            End While

            If reader.Name = "Qhw_2013_b" Then Qhw_2013_b = Val(reader.ReadElementString("Qhw_2013_b"))
            If reader.Name = "Qhw_2013_SUtile_UI_tutteLeZR" Then Qhw_2013_SUtile_UI_tutteLeZR = Val(reader.ReadElementString("Qhw_2013_SUtile_UI_tutteLeZR"))
            If reader.Name = "Qhw_2013_SUtile_UI_ZRconACS" Then Qhw_2013_SUtile_UI_ZRconACS = Val(reader.ReadElementString("Qhw_2013_SUtile_UI_ZRconACS"))
            If reader.Name = "Qhw_2013_Qhw_UI" Then Qhw_2013_Qhw_UI = Val(reader.ReadElementString("Qhw_2013_Qhw_UI"))

            ' The Vw and Nu lists are rebuilt the same way from their runs of repeated elements,
            ' in that order.
            Qhw_2013_Vw = New List(Of Double)
            While reader.Name = "Vw"
                Qhw_2013_Vw.Add(Val(reader.ReadElementString("Vw")))
            End While

            Qhw_2013_Nu = New List(Of Double)
            While reader.Name = "Nu"
                Qhw_2013_Nu.Add(Val(reader.ReadElementString("Nu")))
            End While

            For i = 0 To 11
                ' Either the short 'TMI' name that WriteXml uses or the long name is accepted; the
                ' name-less read takes whichever is current.
                If reader.Name = "TMI" & i OrElse reader.Name = "Temperatura_MediaMensile_Interna" & i Then Temperatura_MediaMensile_Interna(i) = CSng(Val(reader.ReadElementString))

            Next

            ' Consumes the wrapper's end tag. If leftover elements block it, the error is
            ' swallowed by On Error Resume Next.
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes the format that ReadXml expects, under a 'clZR_OUTPUT_INV' wrapper. Most numbers are
    ''' written only when nonzero, so a zero is restored on reading only if the target already holds
    ''' zero. The dates, the 's' markers, the nested wrappers, the list entries and the TMI values
    ''' are always written.
    ''' </summary>
    Sub WriteXml(writer As System.Xml.XmlWriter)

        writer.WriteStartElement("clZR_OUTPUT_INV")

        ' Str formats with '.' as the decimal separator in every culture and puts a space before
        ' positive numbers, matching the Val parsing in ReadXml.
        If Cm_J_K <> 0 Then writer.WriteElementString("Cm_J_K", Str(Cm_J_K))

        If sommaAreaDisperdente_perCM <> 0 Then writer.WriteElementString("sommaAreaDisperdente_perCM", Str(sommaAreaDisperdente_perCM))

        If Aw <> 0 Then writer.WriteElementString("Aw", Str(Aw))

        If qve_Risc_2012 <> 0 Then writer.WriteElementString("qve_Risc_2012", Str(qve_Risc_2012))

        If qve_Raff_2012 <> 0 Then writer.WriteElementString("qve_Raff_2012", Str(qve_Raff_2012))

        Dim s As String
        ' The per-month interleaving here fixes the order ReadXml checks within its first month
        ' loop; keep the two loops in step.
        For i = 0 To 11
            If tau_Risc(i) <> 0 Then writer.WriteElementString("tau_Risc" & i, Str(tau_Risc(i)))

            If tau_Raff(i) <> 0 Then writer.WriteElementString("tau_Raff" & i, Str(tau_Raff(i)))

            If Hd_Risc(i) <> 0 Then writer.WriteElementString("Hd_Risc" & i, Str(Hd_Risc(i)))
            If Hd_Risc_Serramenti(i) <> 0 Then writer.WriteElementString("Hd_Risc_Serr" & i, Str(Hd_Risc_Serramenti(i)))
        Next

        If Hd_Raff <> 0 Then writer.WriteElementString("Hd_Raff", Str(Hd_Raff))

        If Hv_picco <> 0 Then writer.WriteElementString("Hv_picco", Str(Hv_picco))

        If Htia <> 0 Then writer.WriteElementString("Htia", Str(Htia))

        If Hg <> 0 Then writer.WriteElementString("Hg", Str(Hg))

        If Hg_HT <> 0 Then writer.WriteElementString("Hg_HT", Str(Hg_HT))

        If Bve_picco_2012 <> 0 Then writer.WriteElementString("Bve_picco_2012", Str(Bve_picco_2012))


        For i = 0 To 11
            If Qve_risc_2013(i) <> 0 Then writer.WriteElementString("Qve_risc_2013" & i, Str(Qve_risc_2013(i)))


            ' The crossed names must mirror ReadXml: Hv_RIF_risc is written as 'Hv_risc' and
            ' Hv_EFF_risc as 'Hv_RIF_risc'.
            If Hv_RIF_risc(i) <> 0 Then writer.WriteElementString("Hv_risc" & i, Str(Hv_RIF_risc(i)))
            If Hv_EFF_risc(i) <> 0 Then writer.WriteElementString("Hv_RIF_risc" & i, Str(Hv_EFF_risc(i)))

            If Ha_risc(i) <> 0 Then writer.WriteElementString("Ha_risc_2012" & i, Str(Ha_risc(i)))
            If Ha_risc_HT(i) <> 0 Then writer.WriteElementString("Ha_risc_2012_HT" & i, Str(Ha_risc_HT(i)))

            If Bve_risc_2012(i) <> 0 Then writer.WriteElementString("Bve_risc_2012" & i, Str(Bve_risc_2012(i)))

            If Qve_raff_2013(i) <> 0 Then writer.WriteElementString("Qve_raff_2013" & i, Str(Qve_raff_2013(i)))

            If Hv_RIF_raff(i) <> 0 Then writer.WriteElementString("Hv_raff" & i, Str(Hv_RIF_raff(i)))
            If Hv_EFF_raff(i) <> 0 Then writer.WriteElementString("Hv_RIF_raff" & i, Str(Hv_EFF_raff(i)))

            If Ha_raff(i) <> 0 Then writer.WriteElementString("Ha_raff_2012" & i, Str(Ha_raff(i)))

            If Bve_raff_2012(i) <> 0 Then writer.WriteElementString("Bve_raff_2012" & i, Str(Bve_raff_2012(i)))


            If Htr_risc(i) <> 0 Then writer.WriteElementString("Htr_risc" & i, Str(Htr_risc(i)))
            If Htr_risc_HT(i) <> 0 Then writer.WriteElementString("Htr_riscver" & i, Str(Htr_risc_HT(i)))
            If Htr_raff(i) <> 0 Then writer.WriteElementString("Htr_raff" & i, Str(Htr_raff(i)))

            If H_risc(i) <> 0 Then writer.WriteElementString("H_risc" & i, Str(H_risc(i)))
            If H_raff(i) <> 0 Then writer.WriteElementString("H_raff" & i, Str(H_raff(i)))
        Next
        If Hu_2012 <> 0 Then writer.WriteElementString("HuComeSommaZoneNON", Str(Hu_2012))
        If Hu_Risc_2013 <> 0 Then writer.WriteElementString("Hu_Risc_2013", Str(Hu_Risc_2013))
        If Hu_Risc_2013_HT <> 0 Then writer.WriteElementString("Hu_Risc_2013_HT", Str(Hu_Risc_2013_HT))
        If Hu_Raff_2013 <> 0 Then writer.WriteElementString("Hu_Raff_2013", Str(Hu_Raff_2013))

        For i = 0 To 11
            If Qr_2012(i) <> 0 Then writer.WriteElementString("Qr" & i, Str(Qr_2012(i)))

            If Qr_Risc_Potenza_2013(i) <> 0 Then writer.WriteElementString("Qr_Risc_Potenza_2013" & i, Str(Qr_Risc_Potenza_2013(i)))

            If Qr_Raff_Potenza_2013(i) <> 0 Then writer.WriteElementString("Qr_Raff_Potenza_2013" & i, Str(Qr_Raff_Potenza_2013(i)))
        Next


        ' Dates are written as OLE Automation numbers, even when they hold the sentinel, so
        ' ReadXml can rebuild them with Date.FromOADate.
        writer.WriteElementString("primoGiornoH", Str(primoGiornoH.ToOADate))
        writer.WriteElementString("ultimoGiornoH", Str(ultimoGiornoH.ToOADate))

        For i = 0 To 11
            If Temperatura_MediaMensile_Esterna_H(i) <> 0 Then writer.WriteElementString("Temperatura_MediaMensile_Esterna_H" & i, Str(Temperatura_MediaMensile_Esterna_H(i)))


            If ggMeseRiscaldamento(i) <> 0 Then writer.WriteElementString("ggMeseRiscaldamento" & i, Str(ggMeseRiscaldamento(i)))

            If QSol_Da_ZNR_H_2013(i) <> 0 Then writer.WriteElementString("QSol_Da_ZNR_Risc_2013" & i, Str(QSol_Da_ZNR_H_2013(i)))
            If QSol_Da_ZNR_C_2013(i) <> 0 Then writer.WriteElementString("QSol_Da_ZNR_Raff_2013" & i, Str(QSol_Da_ZNR_C_2013(i)))

            If QSol_i_Da_SERRA_H_2013(i) <> 0 Then writer.WriteElementString("QSol_i_Da_SERRA_H_2013" & i, Str(QSol_i_Da_SERRA_H_2013(i)))
            If QSol_i_Da_SERRA_C_2013(i) <> 0 Then writer.WriteElementString("QSol_i_Da_SERRA_C_2013" & i, Str(QSol_i_Da_SERRA_C_2013(i)))
            If QSol_e_Da_SERRA_H_2013(i) <> 0 Then writer.WriteElementString("QSol_e_Da_SERRA_H_2013" & i, Str(QSol_e_Da_SERRA_H_2013(i)))
            If QSol_e_Da_SERRA_C_2013(i) <> 0 Then writer.WriteElementString("QSol_e_Da_SERRA_C_2013" & i, Str(QSol_e_Da_SERRA_C_2013(i)))


            If aH(i) <> 0 Then writer.WriteElementString("aH" & i, Str(aH(i)))

            If gammaH_limite(i) <> 0 Then writer.WriteElementString("gammaH_limite" & i, Str(gammaH_limite(i)))
        Next

        writer.WriteElementString("primoGiornoC", Str(primoGiornoC.ToOADate))
        writer.WriteElementString("ultimoGiornoC", Str(ultimoGiornoC.ToOADate))
        s = ""
        For i = 0 To 11
            If Temperatura_MediaMensile_Esterna_C(i) <> 0 Then writer.WriteElementString("Temperatura_MediaMensile_Esterna_C" & i, Str(Temperatura_MediaMensile_Esterna_C(i)))


            If ggMeseRaffrescamento(i) <> 0 Then writer.WriteElementString("ggMeseRaffrescamento" & i, Str(ggMeseRaffrescamento(i)))

            If QC_nd_EFF_192(i) <> 0 Then writer.WriteElementString("QC_nd_EFF" & i, Str(QC_nd_EFF_192(i)))

            If contributo_raff_2012(i) <> 0 Then writer.WriteElementString("contributo_raff_2012" & i, Str(contributo_raff_2012(i)))

            If gammaC_limite(i) <> 0 Then writer.WriteElementString("gammaC_limite" & i, Str(gammaC_limite(i)))

            If UnoSu_gammaC_limite(i) <> 0 Then writer.WriteElementString("UnoSu_gammaC_limite" & i, Str(UnoSu_gammaC_limite(i)))
            If aC(i) <> 0 Then writer.WriteElementString("aC" & i, Str(aC(i)))

            If fC(i) <> 0 Then writer.WriteElementString("fC" & i, Str(fC(i)))

            ' This heating value is written in the cooling loop because ReadXml expects it here,
            ' after fC.
            If QH_nd_EFF_192(i) <> 0 Then
                writer.WriteElementString("QH_nd_EFF" & i, Str(QH_nd_EFF_192(i)))
            End If


            ' The 's' marker tells ReadXml to expect short indexed day names for this month; its
            ' value is never read.
            writer.WriteElementString("s", "0")

            Dim ss As String

            ' All 31 day slots are visited for every month, but only nonzero cells produce an
            ' element, so a month with all-zero days writes just the marker.
            For j = 0 To 30
                ss = i.ToString & j.ToString
                If Me(i, j) <> 0 Then writer.WriteElementString("a" & ss, Str(Me(i, j)))
                If gammaC_day(i, j) <> 0 Then writer.WriteElementString("b" & ss, Str(gammaC_day(i, j)))
                If UnoSu_gammaC_day(i, j) <> 0 Then writer.WriteElementString("c" & ss, Str(UnoSu_gammaC_day(i, j)))
                ' The verified flags are compared with 0 under implicit conversion, so only True
                ' flags produce a 'd' or 'e' element.
                If gammaH_Verificato_day(i, j) <> 0 Then writer.WriteElementString("d" & ss, Str(gammaH_Verificato_day(i, j)))
                If gammaC_Verificato_day(i, j) <> 0 Then writer.WriteElementString("e" & ss, Str(gammaC_Verificato_day(i, j)))
            Next


        Next


        ' Each nested object goes inside an element named after its field. ReadXml reads them in
        ' exactly this order: H, Hprimo, C, Cprimo.
        writer.WriteStartElement("risultatiH")
        risultatiH.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("risultatiHprimo")
        risultatiHprimo.WriteXml(writer)
        writer.WriteEndElement()

        writer.WriteStartElement("risultatiC")
        risultatiC.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("risultatiCprimo")
        risultatiCprimo.WriteXml(writer)
        writer.WriteEndElement()

        If QInt_2013 <> 0 Then writer.WriteElementString("QInt_2013", Str(QInt_2013))
        If QprimoOth_2013 <> 0 Then writer.WriteElementString("QprimoOth_2013", Str(QprimoOth_2013))
        If Asol_est_LUGLIO <> 0 Then writer.WriteElementString("Asol_est_LUGLIO", Str(Asol_est_LUGLIO))
        If DeltaChiusure <> 0 Then writer.WriteElementString("DeltaC", Str(DeltaChiusure))
        If Qhw_2013 <> 0 Then writer.WriteElementString("Qhw_2013", Str(Qhw_2013))
        ' Cr is left out when zero, and ReadXml then sets it to 0 explicitly.
        If Cr <> 0 Then writer.WriteElementString("Cr", Str(Cr))

        ' Every list entry is written, zeros included, as a repeated bare element; ReadXml
        ' collects each consecutive run of elements with the same name.
        For Each nCampo In Qhw_2013_a
            writer.WriteElementString("a", Str(nCampo))
        Next
        If Qhw_2013_b <> 0 Then writer.WriteElementString("Qhw_2013_b", Str(Qhw_2013_b))
        If Qhw_2013_SUtile_UI_tutteLeZR <> 0 Then writer.WriteElementString("Qhw_2013_SUtile_UI_tutteLeZR", Str(Qhw_2013_SUtile_UI_tutteLeZR))
        If Qhw_2013_SUtile_UI_ZRconACS <> 0 Then writer.WriteElementString("Qhw_2013_SUtile_UI_ZRconACS", Str(Qhw_2013_SUtile_UI_ZRconACS))
        If Qhw_2013_Qhw_UI <> 0 Then writer.WriteElementString("Qhw_2013_Qhw_UI", Str(Qhw_2013_Qhw_UI))
        For Each nCampo In Qhw_2013_Vw
            writer.WriteElementString("Vw", Str(nCampo))
        Next
        For Each nCampo In Qhw_2013_Nu
            writer.WriteElementString("Nu", Str(nCampo))
        Next

        ' The interior monthly temperatures are written for all 12 months, zeros included, under
        ' the short 'TMI' name.
        For i = 0 To 11
            writer.WriteElementString("TMI" & i, Str(Temperatura_MediaMensile_Interna(i)))
        Next

        ' Closes the wrapper that ReadXml consumes with its final ReadEndElement.
        writer.WriteEndElement()
    End Sub
End Class
End Namespace
