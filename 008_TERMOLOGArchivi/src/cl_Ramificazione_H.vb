' Holds the settings of one heating branch of a plant system: the control type and its efficiency,
' the emitter kind for rooms under or over 4 m, design power and temperatures, the collections of
' emission terminals and embedded structures, distribution auxiliaries and the output holders.
' LocaliHMinore4m decides which of the two emitter enums the derived properties and print helpers
' read. CENED20_Teta_f_des, CENED20_Teta_r_des and CalcolaFiDes derive design values from
' coll_TerminaliEmissione, which CreaTerminale also uses as a template. Shared helpers map control
' indices to efficiencies and labels, suggest design temperatures for each emitter kind, and
' convert emitter kinds to and from resource strings. The class is persisted either by
' XmlSerializer with short attribute names or by the paired ReadXml and WriteXml, which must
' handle elements in the same order.
Imports TERMOLOG.Strumenti

''' <summary>
''' XmlRoot names the element RamH only when XmlSerializer writes this class as a root; the
''' hand-written WriteXml below uses Ramificazione_H, so the two formats are not interchangeable.
''' </summary>
<System.Serializable(), Xml.Serialization.XmlRoot("RamH")> _
Public Class cl_Ramificazione_H : Inherits cl_Ramificazione

    ''' <summary>
    ''' Parameterless constructor leaves every property at its initializer, which XmlSerializer
    ''' needs so it can create the object before filling it.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Passes the owning system's GUID to the base class and gives the branch the default name RH1,
    ''' which Configura_EdificioSenzaImpianto overwrites when it is called.
    ''' </summary>
    Public Sub New(ByVal _GUID_SI As String)
        'Ramificazione invernale
        MyBase.New(_GUID_SI)
        Nome = "RH1"
    End Sub

#Region "ENUM*******************************************************************************************************"

    ''' <summary>
    ''' The stored cmbHLocale classes of rooms at least 4 m high, in the order New sets them (named by
    ''' 021's UNI/TS 11300 emission efficiency tables).
    ''' </summary>
    Public Enum E_Locale
        canalizzabile_200mc_piano_terra = 0
        canalizzabile_200mc_piano_altro = 1
        canalizzabile_200mc_piano_sottotetto = 2
    End Enum


    ''' <summary>
    ''' Emitter kinds that apply when LocaliHMinore4m is False. ReadXml reads the numbers back
    ''' through Val, and XmlSerializer stores member names in the h8 attribute, so members can be
    ''' neither renumbered nor renamed without breaking saved data.
    ''' </summary>
    Public Enum E_SISTEMA_DI_EMISSIONE_Hmaggiore4
        '************************
        '***Riscaldamento 2012***
        '************************
        Generatore_d_aria_calda_singolo_a_basamento_o_pensile = 0
        Aerotermi_ad_acqua = 1
        Generatore_d_aria_calda_singolo_pensile_a_condensazione = 2
        Striscie_radianti_ad_acqua_a_vapore_a_fuoco_diretto = 3
        Riscaldatori_ad_infrarossi = 4
        Pannelli_a_pavimento_annegati = 5
        Pannelli_a_pavimento_isolati = 6
        '************************
        '***Riscaldamento 2013***
        '************************
        Radiatori_su_parete_esterna_isolata_2013 = 7
        Radiatori_su_parete_interna_2013 = 8
        Ventilconvettori_2013 = 9
        Bocchette_in_sistemi_ad_aria_calda_2013 = 10

        ' named by 021's UNI/TS 11300 calculation
        Trave_attiva = 11
        finestraDiImpianto = 12
        sottofinestraDiImpianto = 13
        Pannello_radiante_su_SOFFITTO_Presenza_mobilio_VENTILATO = 14
        Pannello_radiante_su_SOFFITTO_Presenza_mobilio_non_ventilato = 15
        ' named by 021's heating emission control (ctrZONA_Emissione_2013), kinds with no member above
        Radiatori_acquaAltaTemperatura = 16
        Unita_riscaldanti_ventilate = 17
        Unita_riscaldanti_aerotermi_canalizzati = 18
        Anta_Riscaldanti_acqua = 19
        Aerot_riscalda_gassoso = 20
        ' named by 021's emission exponent table (ctrZONA_Emissione_2013.function_esponentiCurva)
        pellet = 21
        gas = 22
        radiatori_ventilconvettori_rb18 = 23
        radianti_soffitto_ventilconvettori_rb18 = 24
        radianti_soffitto_ventilconvettori = 25
        ' named by 021's emission-terminal dialog (frmTerminaliEmissione_2013)
        PANNELLI_RADIANTI_CON_REGOLAZIONE = 26
        RADIATORI_MODULATI_CON_AUTRITARATURA = 27
        TERMOCONVETTORI_MODULATE_ON_OFF_ON_OFF_1 = 28
        TERMOCONVETTORI_MODULATE_ON_OFF_ON_OFF_2 = 29
    End Enum
    ''' <summary>
    ''' Emitter kinds that apply when LocaliHMinore4m is True, under the same storage rule as the
    ''' over-4 m enum: numbers for ReadXml and WriteXml, names for XmlSerializer's h9 attribute.
    ''' </summary>
    Public Enum E_SISTEMA_DI_EMISSIONE_Hminore4
        '************************
        '***Riscaldamento 2012***
        '************************
        Radiatori_su_parete_esterna_isolata = 0
        Radiatori_su_parete_interna = 1
        Ventilconvettori = 2
        Termoconvettori = 3
        Bocchette_in_sistemi_ad_aria_calda_Aeraulico = 4
        '****************************
        '*raffrescappagamento 2012***
        '****************************
        Pannelli_isolati_annegati_a_pavimento_2012 = 5
        Pannelli_non_isolati_annegati_a_pavimento_2012 = 6
        '************************
        '***Riscaldamento 2013***
        '************************
        Pannelli_annegati_a_soffitto = 7
        Pannelli_a_parete = 8
        Pannelli_annegati_a_pavimento_2013 = 9
        Riscaldatori_ad_infrarossi_2013 = 10
        Bocchette_in_sistemi_ad_aria_calda_Diretto = 11

        ' named by 021's UNI/TS 11300 calculation
        finestraDiImpianto = 12
        sottofinestraDiImpianto = 13
        Trave_attiva = 14
        ' named by 021's heating emission control (ctrZONA_Emissione_2013), kinds with no member above
        Sistemi_Radianti_aria_a_pannello_parete = 15
        Sistemi_Radianti_elettrico_a_pannello_parete = 16
        Stufa_camino = 17
        ' named by 021's emission exponent table (ctrZONA_Emissione_2013.function_esponentiCurva)
        cassettoni = 18
        pavimento_intonacato = 19
        pavimento_risc_cald = 20
        piastrelle_risc_cald = 21
        pannelli_risc_cald_X = 22
        travetti_risc_cald = 23
        ' named by 021's emission-terminal dialog (frmTerminaliEmissione_2013)
        PANNELLI_ALTA_TEMPERATURA_A_BASSA_DENSITA = 24
    End Enum

#End Region

#Region "VARIABILI "
    'COMUNI 2012 e 2013
    <Xml.Serialization.XmlAttribute("h1")> Public Property cmbTipoRegolazione As Integer = 3 'In Termochart Lista Variabile Sistemi.cmbTipoRegolazione
    ''' <summary>
    ''' Written by WriteXml only when True and reset to False by ReadXml before reading, so a
    ''' missing element means False.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h2")> Public Property CheckEtaRg As Boolean = True 'In Termochart Lista Variabile Sistemi.CheckEtaRg
    ''' <summary>
    ''' When True, Calcola_EtaRg_2013 takes the first and highest value of each row and ignores
    ''' cmbPannelliIntegrati_Annegati.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h3")> Public Property RadioBassaInerzia As Boolean = True 'In Termochart Lista Variabile Sistemi.RadioBassaInerzia

    ''' <summary>
    ''' Index 0 or 1 that picks the higher or lower Eta_rg when RadioBassaInerzia is False; with any
    ''' other value Calcola_EtaRg_2013 returns 0.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h4")> Public Property cmbPannelliIntegrati_Annegati As Integer 'In Termochart Lista Variabile Sistemi.cmbPannelliIntegrati_Annegati
    ''' <summary>
    ''' Row index 0 to 4 into the Calcola_EtaRg_2013 table; Stampa_Regolazione_Caratteristiche
    ''' prints its label.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h5")> Public Property cmbCaratteristiche As Integer 'In Termochart Lista Variabile Sistemi.cmbCaratteristiche
    ''' <summary>
    ''' Set by SettaValvolaRegolazione from Calcola_EtaRg_2013; the default 0.93 equals the table
    ''' value for zone-only on/off control with low inertia.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h6")> Public Property Eta_rg As Single = 0.93 'In Termochart Lista Variabile Sistemi.Eta_rg

    ''' <summary>
    ''' Selects which emitter enum is in force: True means enum_Descrizione_Minore4 is read and
    ''' False means enum_Descrizione_Maggiore4 is, in SistemaInfrarossi, PannelliPavimento and
    ''' Stampa_Emissione_TerminaleErogazione.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h7")> Public Property LocaliHMinore4m As Boolean = True  'IN Termochart Lista Variabile Sistemi.cmbD

    ''' <summary>
    ''' Meaningful only when LocaliHMinore4m is False; when it is True, enum_Descrizione_Minore4 on
    ''' the next line is the one read.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h8")> Public Property enum_Descrizione_Maggiore4 As cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4 'IN Termochart Lista Variabile Sistemi.cmbDescrizioneCorpoScaldante[indexCmbDescrizioneCorpoScaldante]
    <Xml.Serialization.XmlAttribute("h9")> Public Property enum_Descrizione_Minore4 As cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4 'IN Termochart Lista Variabile Sistemi.cmbDescrizioneCorpoScaldante[indexCmbDescrizioneCorpoScaldante]

    ''' <summary>
    ''' check1 and check2 are written only when True and reset to False by ReadXml, so an omitted
    ''' element reads back as False.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h10")> Public Property check1 As Boolean = False 'In Termochart Lista Variabile Sistemi.check1 e Sistemi.GH2O
    <Xml.Serialization.XmlAttribute("h11")> Public Property check2 As Boolean = False 'In Termochart Lista Variabile Sistemi.check2 e Sistemi.GH2O

    '*******************************RISCALDAMENTO 2012*******************************
    '       Proprietà riscaldamento 2012 X
    <Xml.Serialization.XmlAttribute("h13")> Public Property cmbHLocale As Integer 'In Termochart Lista Variabile Sistemi.cmbHLocale
    ''' <summary>
    ''' Index 0 to 4, printed by Stampa_Emissione_AusiliariElettrici_Categoria_2012; any other value
    ''' prints nothing.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h14")> Public Property indexTipologieTerminale_2012 As Integer 'In Termochart Lista Variabile Sistemi.indexTipologieTerminale_2012()
    <Xml.Serialization.XmlAttribute("h15")> Public Property indexPortataAria As Integer 'In Termochart Lista Variabile Sistemi.indexPortataAria
    <Xml.Serialization.XmlAttribute("h16")> Public Property indexCmbVentilatore As Integer 'In Termochart Lista Variabile Sistemi.indexCmbVentilatore
    ''' <summary>
    ''' Wvn, GH2O, Wdir and Wind are written only when non-zero. ReadXml does not reset them, so an
    ''' absent element leaves whatever value the object already held, which is 0 on a freshly built
    ''' one.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h17")> Public Property Wvn As Single 'In Termochart Lista Variabile Sistemi.Wvn
    <Xml.Serialization.XmlAttribute("h18")> Public Property GH2O As Single 'In Termochart Lista Variabile Sistemi.GH2O
    <Xml.Serialization.XmlAttribute("h19")> Public Property Wdir As Single 'In Termochart Lista Variabile Sistemi.Wdiff
    <Xml.Serialization.XmlAttribute("h20")> Public Property Wind As Single 'In Termochart Lista Variabile Sistemi.Windip

    'TERMINALE DI EMISSIONE //5646-TERMINALI EMISSIONE.doc Calcolo della potenza al campo W... (29)
    Public ReadOnly Property Krh As Double
        Get
            ' Cases 0 and 5 give 0.8, cases 1 to 4 give 0.95, and any other index falls through to
            ' 1. With the default cmbTipoRegolazione 3 the result is 0.95.
            Select Case cmbTipoRegolazione
                Case 0 : Return 0.8
                Case 1 : Return 0.95
                Case 2 : Return 0.95
                Case 3 : Return 0.95
                Case 4 : Return 0.95
                Case 5 : Return 0.8
            End Select
            Return 1
        End Get
    End Property

#End Region

#Region "   Proprieta' riscaldamento 2013   "
    '*******************************RISCALDAMENTO 2013*******************************

    'STRUTTURA 2013 PER L'EMISSIONE (2)
    <Xml.Serialization.XmlArray("StrAnnegate"), Xml.Serialization.XmlArrayItem("s")>
    Public Property coll_StruttureAnnegate As New cl_Ramificazione_Collezione_StrutturaAnnegata
    ''' <summary>
    ''' CalcolaFiDes sets this to the sum of the terminals' Fi_des, and PotenzaEmissione uses it for
    ''' every system that is not purely aeraulic; Configura_EdificioSenzaImpianto sets it to 1.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h22")> Public Property Fi_des As Single
    Public ReadOnly Property CENED20_Teta_f_des As Double
        Get
            ' With terminals present, this returns the highest T_mandata among them, starting from
            ' Double.MinValue so that any real value replaces the start. Terminals at 70 and 80
            ' give 80. An empty collection falls back to Teta_f_des.
            If coll_TerminaliEmissione.Count > 0 Then
                Dim _TMin As Double = Double.MinValue
                For Each t As cl_Ramificazione_TerminaleEmissione In coll_TerminaliEmissione
                    _TMin = Math.Max(_TMin, t.T_mandata)
                Next
                Return _TMin
            End If
            Return Teta_f_des
        End Get
    End Property
    ''' <summary>
    ''' Defaults to 80 and seeds T_mandata when CreaTerminale builds a first terminal. ReadXml
    ''' resets it to 0 before reading and WriteXml omits 0, so a saved 0 stays 0 instead of
    ''' returning to 80.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h23")> Public Property Teta_f_des As Single = 80
    Public ReadOnly Property CENED20_Teta_r_des As Double
        Get
            ' The return side takes the lowest T_ritorno instead, starting from Double.MaxValue.
            ' Terminals at 60 and 55 give 55, and an empty collection falls back to Teta_r_des.
            If coll_TerminaliEmissione.Count > 0 Then
                Dim _TMin As Double = Double.MaxValue
                For Each t As cl_Ramificazione_TerminaleEmissione In coll_TerminaliEmissione
                    _TMin = Math.Min(_TMin, t.T_ritorno)
                Next
                Return _TMin
            End If
            Return Teta_r_des
        End Get
    End Property
    ''' <summary>
    ''' The default 65 pairs with the Teta_f_des default of 80; these are the values
    ''' Idronico_Suggerisci_TMandata_TRitorno_Minore4 suggests for radiators. Reading and writing
    ''' follow the same reset-and-omit rule as Teta_f_des.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h24")> Public Property Teta_r_des As Single = 65
    <Xml.Serialization.XmlAttribute("h25")> Public Property DeltaTeta_des As Single
    ''' <summary>
    ''' New Boolean yields False. The value is written only when True and reset to False by ReadXml,
    ''' so it survives a save and load.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h26")> Public Property conoscoDato_Fi_des As New Boolean
    ''' <summary>
    ''' Source for CENED20_Teta_f_des, CENED20_Teta_r_des and CalcolaFiDes, and the template
    ''' CreaTerminale clones; XmlSerializer stores it as the array terminali with items t.
    ''' </summary>
    <Xml.Serialization.XmlArray("terminali"), Xml.Serialization.XmlArrayItem("t")> Public Property coll_TerminaliEmissione As New cl_Ramificazione_Collezione_TerminaleEmissione
    ''' <summary>
    ''' Written only when True and reset to False in ReadXml before reading.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h28")> Public Property boolTerminaliEmissione_InParallelo As New Boolean
    ''' <summary>
    ''' WriteXml emits one GUID_Portata_Aria_Meccanica element for each string, and ReadXml rebuilds
    ''' the list from consecutive such elements, so an empty list writes nothing and reads back
    ''' empty.
    ''' </summary>
    <Xml.Serialization.XmlArray("portate"), Xml.Serialization.XmlArrayItem("p")> Public Property listaGUID_PortateAriaMeccaniche As New List(Of String)
    'LA PROPRME VARIABILI PERTENERE A CLEQUIPAGGIAMENTIELETTRICI
    '***SISTEMA DI DISTRIBUZIONE 2013   ********************************CLASSE IN 5601
    <Xml.Serialization.XmlAttribute("h30")> Public Property boolPompaInAmbienteRiscaldato_sc As Boolean = True
    <Xml.Serialization.XmlAttribute("h31")> Public Property PotenzeAusiliariSistemaDistribuzione_sc As Single
    ''' <summary>
    ''' Integer index written only when non-zero; for an Integer, comparing with Nothing means
    ''' comparing with 0.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("h32")> Public Property cmbTipoVelocita_sc As Integer 'Select Case cmbTipoVelocita indexCmbVelocita
    <Xml.Serialization.XmlAttribute("h33")> Public Property PotenzeAusiliariSistemaDistribuzione_tr As Single
    <Xml.Serialization.XmlAttribute("h34")> Public Property cmbTipoVelocita_tr As Integer 'Select Case cmbTipoVelocita indexCmbVelocita
    '***************IL 35 DELEGATO X ALTRO*****************************
    <Xml.Serialization.XmlAttribute("h35")> Public Property boolPresenteValvola_sc As Boolean = False

    'DISTRIBUZIONE CARICO 2013 (7)
    <Xml.Serialization.XmlAttribute("h36")> Public Property T_f_des_sc As Single = 0

#End Region

    'NUOVE PROPRIETà 2013
    Public ReadOnly Property SistemaInfrarossi As Boolean
        Get
            ' Rooms under 4 m never count as infrared here, even when enum_Descrizione_Minore4 is
            ' Riscaldatori_ad_infrarossi_2013; only the over-4 m kind Riscaldatori_ad_infrarossi
            ' gives True.
            If LocaliHMinore4m Then Return False
            Return enum_Descrizione_Maggiore4 = E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Riscaldatori_ad_infrarossi
        End Get
    End Property

    Public ReadOnly Property PannelliPavimento As Boolean
        Get
            ' Under 4 m only Pannelli_annegati_a_pavimento_2013 counts, not the two 2012 floor
            ' panel kinds; over 4 m either of the two floor panel kinds gives True.
            If LocaliHMinore4m Then Return enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
            Return (enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati) Or _
            (enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_isolati)
        End Get
    End Property

    ''' <summary>
    ''' Looks up the owning system by GUID_SI among the building's heating systems. The branch power
    ''' is then scaled by Ris.RiduzioneBiomassaPolivalente, unless riduzionePolivalente is False, in
    ''' which case the factor stays 1.
    ''' </summary>
    Public ReadOnly Property PotenzaEmissione(ByVal Edificio As Edificio.Edificio, ByVal progetto As clProgetto, Optional ByVal riduzionePolivalente As Boolean = True) As Double
        Get
            Dim Ris As cl_SistemaImpiantistico_H = Edificio.SistemiImpiantistici_H.Find(GUID_SI)

            Dim riduzione As Single = 1
            If riduzionePolivalente Then riduzione = Ris.RiduzioneBiomassaPolivalente(Edificio, progetto)
            ' A purely aeraulic system, one without the mixed air-water flag, reports
            ' outEMI.Fi_des_Aria instead of Fi_des; for example, Fi_des_Aria 6000 with a factor of
            ' 0.9 gives 5400.
            If Ris.IsAeraulico AndAlso Not Ris.Aeraulico_bool_ImpiantoMistoAriaAcqua Then Return outEMI.Fi_des_Aria * riduzione

            ' Every other system uses the branch Fi_des; Fi_des 12000 with riduzionePolivalente
            ' False returns 12000.
            Return Fi_des * riduzione
        End Get
    End Property

    ''' <summary>
    ''' Output holders for results. This class reads only outEMI, in PotenzaEmissione, and none of
    ''' them takes part in ReadXml or WriteXml.
    ''' </summary>
    <Xml.Serialization.XmlElement("outR")> Public Property outREG As New cl_Ramificazione_H_OUTPUT_Regolazione
    <Xml.Serialization.XmlElement("outE")> Public Property outEMI As New cl_Ramificazione_H_C_OUTPUT_Emissione
    <Xml.Serialization.XmlElement("outDC")> Public Property outDISCarichi_2013 As New cl_Ramificazione_H_C_OUTPUT_DistribuzioneCarico_2013
    <Xml.Serialization.XmlElement("outCT")> Public Property outCT_2013 As New cl_Ramificazione_H_OUTPUT_CaricoTermico_2013
    <Xml.Serialization.XmlElement("outFE")> Public Property outFABB_EFF_H_2013 As New cl_Ramificazione_H_C_OUTPUT_Fabbisogno_Effettivo_2013
    <Xml.Serialization.XmlElement("outDI")> Public Property outDISIdro_DETT_2013 As New cl_Ramificazione_H_C_OUTPUT_DistribuzioneIdronica_2013
    <Xml.Serialization.XmlElement("outDA")> Public Property outDISAria_2013 As New cl_Ramificazione_H_C_OUTPUT_DistribuzioneAeraulica_2013

    ''' <summary>
    ''' Builds a new emission terminal for a zone at temperature TZona without adding it to
    ''' coll_TerminaliEmissione, so the caller decides where it goes.
    ''' </summary>
    Public Function CreaTerminale(ByVal TZona As Double) As cl_Ramificazione_TerminaleEmissione
        ' Under On Error Resume Next any failing step is skipped, and the function still returns
        ' whatever RAM_T holds at that point.
        On Error Resume Next
        Dim RAM_T As New cl_Ramificazione_TerminaleEmissione

        ' When terminals exist, the first one is cloned as a template and given a fresh GUID so
        ' the copy is distinct from its source.
        If coll_TerminaliEmissione.Count > 0 Then
            RAM_T = coll_TerminaliEmissione(0).Clone
            RAM_T.GUID = System.Guid.NewGuid.ToString
        Else
            '2013
            RAM_T = New cl_Ramificazione_TerminaleEmissione
            ' With no template, the terminal starts from the branch design temperatures, a
            ' radiator kind for both height classes, curve exponent 1.3 and nominal power 80.
            RAM_T.T_mandata = Teta_f_des
            RAM_T.T_ritorno = Teta_r_des
            RAM_T.tipoTerminaleMin4 = E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
            RAM_T.tipoTerminaleMagg4 = E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
            RAM_T.Esponente_curva = 1.3
            ' Mean fluid temperature minus zone temperature: 80 and 65 with TZona 20 give (80 +
            ' 65) / 2 - 20 = 52.5.
            RAM_T.Differenza_T_media_fluido_ambiente = (RAM_T.T_mandata + RAM_T.T_ritorno) / 2 - TZona
            RAM_T.Potenza_termica_nominale = 80
        End If


        ' CoeffMolt is set to 1 on both paths, so a clone does not keep the template's value.
        ' Calcola then runs for the heating service at TZona on the finished terminal.
        RAM_T.CoeffMolt = 1
        RAM_T.Calcola(ClGlobal.E_SERVIZIO.H, TZona)

        Return RAM_T

    End Function

    ''' <summary>
    ''' Sums the terminals' Fi_des into the branch Fi_des, so it has to run after each terminal's
    ''' own Fi_des is current. Terminals of 3000 and 4500 give 7500, and an empty collection gives
    ''' 0.
    ''' </summary>
    Public Sub CalcolaFiDes() 'cl_Ramificazione_H
        'CALCOLO LA FIDES
        Dim FI As Double = 0
        For Each t As cl_Ramificazione_TerminaleEmissione In coll_TerminaliEmissione
            FI += t.Fi_des
        Next
        Fi_des = FI
    End Sub

    '********************************************************************************************************************************************************
    '******************************RIAVVIO IMPIANTO PIU GENERICO CON SINGOLO PUNTO AL CAMBIO DI TECNOLOGIA IN GUICONFRONTA_VIEWER *****************************
    '********************************************************************************************************************************************************
    Public Sub Configura_EdificioSenzaImpianto(ZR_HMediaNetta As Double, ZR_Classificazione As Integer, ZR_Ramificazioni_H_Count As Integer)
        'SETTO QUELLO SALVATO DA COSTRUIRE PER L'EMISSIONE

        On Error Resume Next
        ' Terminali di emissione innestati direttamente sul ramo di mandata e ritorno dell'impianto
        'imposto il GUID e il nome 2007
        Stato = "SENZAIMPIANTO"

        ' Resets the branch to a fixed default for a building without its own plant: Stato marks
        ' it, this line activates it for the 2013 method, and the name comes from CreaNome_Default
        ' using the number of existing heating branches.
        boolAttiva_2013 = True
        Nome = cl_Ramificazione.CreaNome_Default(ZR_Ramificazioni_H_Count, clDati.E_SINGOLO_SERVIZIO.H)

        '***Sezione elettrici
        cmbTipoRegolazione = 1
        cmbCaratteristiche = 0
        ' Assigning 1 to a Boolean stores True; the same conversion makes check1 = 0 and the
        ' similar lines below store False.
        RadioBassaInerzia = 1
        CheckEtaRg = False
        Eta_rg = 0.81

        ' Only classification 13 lets the mean net height choose the class. Under 4 m keeps
        ' LocaliHMinore4m True and leaves cmbHLocale unchanged; 4 to under 6 gives 0, 6 to under
        ' 10 gives 1, and 10 or more gives 2, so 7.5 m gives cmbHLocale 1. Every other
        ' classification counts as under 4 m with cmbHLocale 0.
        If ZR_Classificazione = 13 Then
            If ZR_HMediaNetta < 4 Then
                LocaliHMinore4m = True
            ElseIf ZR_HMediaNetta >= 4 And ZR_HMediaNetta < 6 Then
                LocaliHMinore4m = False
                cmbHLocale = 0
            ElseIf ZR_HMediaNetta >= 6 And ZR_HMediaNetta < 10 Then
                LocaliHMinore4m = False
                cmbHLocale = 1
            Else
                LocaliHMinore4m = False
                cmbHLocale = 2
            End If
        Else
            LocaliHMinore4m = True
            cmbHLocale = 0
        End If

        ' The default emitter is Termoconvettori for low rooms and Riscaldatori_ad_infrarossi for
        ' tall ones. The other enum keeps its previous value, which the derived properties ignore
        ' because LocaliHMinore4m decides which enum is read.
        If LocaliHMinore4m Then
            enum_Descrizione_Minore4 = E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
        Else
            enum_Descrizione_Maggiore4 = E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Riscaldatori_ad_infrarossi
        End If

        check1 = 0
        check2 = 0

        'Proprieta'  2012 X
        indexPortataAria = 0
        indexCmbVentilatore = 0
        Wvn = 0
        GH2O = 0
        Wdir = 0
        Wind = 0

        'Nuove variabili 2013

        coll_StruttureAnnegate = New cl_Ramificazione_Collezione_StrutturaAnnegata()
        ' Fi_des 1 and zero design temperatures form the no-plant default. Once the terminal
        ' collection is emptied below, CENED20_Teta_f_des and CENED20_Teta_r_des fall back to
        ' these zeros.
        Fi_des = 1
        Teta_f_des = 0
        Teta_r_des = 0
        DeltaTeta_des = 0
        conoscoDato_Fi_des = 0
        ' The collections are replaced with new empty instances rather than cleared, so any
        ' outside reference to the old instances keeps the old contents.
        coll_TerminaliEmissione = New cl_Ramificazione_Collezione_TerminaleEmissione()
        boolTerminaliEmissione_InParallelo = False
        listaGUID_PortateAriaMeccaniche = New List(Of String)
        boolPompaInAmbienteRiscaldato_sc = 1
        PotenzeAusiliariSistemaDistribuzione_sc = 0
        cmbTipoVelocita_sc = 0
        PotenzeAusiliariSistemaDistribuzione_tr = 0
        cmbTipoVelocita_tr = 0
        boolPresenteValvola_sc = 0
        T_f_des_sc = 0


    End Sub

    ''' <summary>
    ''' Copies the valve's control type and characteristics, then recomputes Eta_rg from them
    ''' together with the branch's current RadioBassaInerzia and cmbPannelliIntegrati_Annegati, so
    ''' those two should be set before this call. A Nothing valve changes nothing.
    ''' </summary>
    Public Sub SettaValvolaRegolazione(valvola As TERMOLOG.Archivi.Certificazione.clValvoleRegolazione)
        On Error Resume Next

        If valvola Is Nothing Then Return


        cmbTipoRegolazione = valvola.cmbTipoRegolazione
        cmbCaratteristiche = valvola.cmbCaratteristicheRegolazione

        Eta_rg = Calcola_EtaRg_2013(cmbTipoRegolazione, cmbCaratteristiche, Me.RadioBassaInerzia, Me.cmbPannelliIntegrati_Annegati)

    End Sub

    ''' <summary>
    ''' Table lookup: the control type picks a block, the characteristics index picks a row, and the
    ''' row gives either the low-inertia value or, without low inertia, a value chosen by panel
    ''' index 0 or 1. Types 0 and 5, indices outside the table, and panel indices other than 0 or 1
    ''' leave the result at 0. For example, type 2, characteristics 1, no low inertia and panel 1
    ''' give 0.97.
    ''' </summary>
    Public Shared Function Calcola_EtaRg_2013(ByVal cmbTipoRegolazione_11300 As Integer, ByVal cmbCaratteristiche_11300 As Integer, ByVal RadioBassaInerzia_11300 As Boolean, ByVal cmbPannelliIntegrati_Annegati_11300 As Integer) As Double
        On Error Resume Next
        Dim Eta_rg_R As Double

        Select Case cmbTipoRegolazione_11300
            ' Climatic compensation alone has no rows here, so Eta_rg_R stays 0.
            Case 0 'Solo Compensazione Climatica

            Case 1 '//Solo di Zona
                Select Case cmbCaratteristiche_11300
                    Case 0 'On Off
                        ' In every row the low-inertia value is the highest, panel index 0 comes
                        ' next and panel index 1 is the lowest; for zone-only on/off these are
                        ' 0.93, 0.91 and 0.87.
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.93
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.91
                                Case 1
                                    Eta_rg_R = 0.87
                            End Select
                        End If
                    ' In every block the P+I / P+I+D row holds the highest values; its low-inertia
                    ' value is 0.99 under type 1 and 0.995 under types 2 to 4.
                    Case 1 'P+I - P+I+D
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.99
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.97
                                Case 1
                                    Eta_rg_R = 0.93
                            End Select
                        End If

                    Case 2 'P banda prop 0,5
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.98
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.96
                                Case 1
                                    Eta_rg_R = 0.92
                            End Select
                        End If
                    Case 3 'P banda prop 1°C
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.97
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.95
                                Case 1
                                    Eta_rg_R = 0.91
                            End Select
                        End If
                    Case 4 'P banda prop banda morde
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.94
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.92
                                Case 1
                                    Eta_rg_R = 0.88
                            End Select
                        End If
                End Select

            Case 2  '//Solo per singolo Ambiente()
                Select Case cmbCaratteristiche_11300
                    Case 0 'On Off
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.94
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.92
                                Case 1
                                    Eta_rg_R = 0.88

                            End Select
                        End If
                    Case 1 'P+I - P+I+D
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.995
                        Else

                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.99
                                Case 1
                                    Eta_rg_R = 0.97
                            End Select
                        End If
                    Case 2 'P banda prop 0,5
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.99
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.98
                                Case 1
                                    Eta_rg_R = 0.96
                            End Select
                        End If
                    Case 3 'P banda prop 1° C
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.98
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.97
                                Case 1
                                    Eta_rg_R = 0.95
                            End Select
                        End If
                    Case 4 'P banda prop banda morde
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.95
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.93
                                Case 1
                                    Eta_rg_R = 0.89
                            End Select
                        End If

                End Select

            ' Adding climatic compensation to zone control raises several values; on/off with low
            ' inertia gives 0.96 here, against 0.93 for zone-only control.
            Case 3 '//Zona climatica
                Select Case cmbCaratteristiche_11300
                    Case 0 'On Off
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.96
                        Else

                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.94
                                Case 1
                                    Eta_rg_R = 0.92
                            End Select
                        End If
                    Case 1 'P+I - P+I+D
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.995
                        Else

                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.98
                                Case 1
                                    Eta_rg_R = 0.96
                            End Select
                        End If
                    Case 2 'P banda prop 0,5
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.98
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.97
                                Case 1
                                    Eta_rg_R = 0.95
                            End Select
                        End If
                    Case 3 'P banda prop 1° c
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.97
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.96
                                Case 1
                                    Eta_rg_R = 0.94
                            End Select
                        End If
                    Case 4 'P banda prop banda morde
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.96
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.95
                                Case 1
                                    Eta_rg_R = 0.93
                            End Select
                        End If

                End Select


            Case 4 '//Per singolo ambiente, climatica
                Select Case cmbCaratteristiche_11300
                    Case 0 'On Off
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.97
                        Else

                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.95
                                Case 1
                                    Eta_rg_R = 0.93
                            End Select
                        End If
                    Case 1 'P+I - P+I+D
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.995
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.99
                                Case 1
                                    Eta_rg_R = 0.97
                            End Select
                        End If
                    Case 2 'P banda prop 0,5
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.99
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.98
                                Case 1
                                    Eta_rg_R = 0.96
                            End Select
                        End If

                    Case 3 'P banda prop 1 °C
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.98
                        Else
                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.97
                                Case 1
                                    Eta_rg_R = 0.95
                            End Select
                        End If
                    Case 4 'P banda prop banda morde
                        If RadioBassaInerzia_11300 Then
                            Eta_rg_R = 0.97
                        Else

                            Select Case cmbPannelliIntegrati_Annegati_11300
                                Case 0
                                    Eta_rg_R = 0.96
                                Case 1
                                    Eta_rg_R = 0.94
                            End Select
                        End If

                End Select

            ' Manual thermostat control also has no rows and returns 0.
            Case 5 '//Regolazione manuale termostato 
        End Select
        Return Eta_rg_R

    End Function

    ''' <summary>
    ''' Returns True for the control types that include climatic compensation (0, 3 and 4), and
    ''' False for 1, 2, 5 and any other index.
    ''' </summary>
    Public Shared Function boolRegolazione_Climatica(ByVal progettoCorrente As clProgetto, ByVal cmbTipoRegolazione As Integer) As Boolean
        On Error Resume Next

        Select Case cmbTipoRegolazione
            Case 0 'solo climatica compensazione climatica
                Return True

            Case 1 'solo di zona
                Return False

            Case 2 'solo per singolo ambiente
                Return False

            Case 3 'zona climatica
                Return True

            Case 4 'per singolo ambiente, climatica
                Return True

            Case 5 'regolazione manuale termostato
                Return False

        End Select
        Return False
    End Function

    ''' <summary>
    ''' Writes suggested design temperatures into the ByRef arguments for under-4 m emitter kinds.
    ''' Radiators and infrared give 80/65, Ventilconvettori and Termoconvettori give 50/45, and the
    ''' three panel kinds give 35/30. Kinds not listed, including the aeraulic vents case, which is
    ''' present but empty, leave the caller's values untouched, so callers should preload them.
    ''' </summary>
    Public Shared Sub Idronico_Suggerisci_TMandata_TRitorno_Minore4(ByVal Hminore4 As E_SISTEMA_DI_EMISSIONE_Hminore4, ByRef Teta_f_des As Double, ByRef Teta_r_des As Double)
        On Error Resume Next
        Select Case Hminore4
            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                Teta_f_des = 80 'Consiglio 75 '850555
                Teta_r_des = 65
            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
                Teta_f_des = 80
                Teta_r_des = 65
            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                Teta_f_des = 50
                Teta_r_des = 45
            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                Teta_f_des = 50
                Teta_r_des = 45

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013 'ID 4812
                Teta_f_des = 35
                Teta_r_des = 30
            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto
                Teta_f_des = 35
                Teta_r_des = 30
            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete
                Teta_f_des = 35
                Teta_r_des = 30
            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Riscaldatori_ad_infrarossi_2013 'ID 4812
                Teta_f_des = 80
                Teta_r_des = 65
                '********************
            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico
        End Select

    End Sub

    ''' <summary>
    ''' Returns the mean of the two design temperatures minus the room heating temperature: 80 and
    ''' 65 with 20 give 52.5, and 35 and 30 with 20 give 12.5. If Programma.isNumero rejects the
    ''' result, or an error skips the assignment, the function returns 0.
    ''' </summary>
    Public Shared Function Calcola_DetaTetaDes(ByVal Teta_f_des As Double, ByVal Teta_r_des As Double, ByVal ZR_TempIntRiscaldamento As Double) As Double
        On Error Resume Next
        If IsNumeric(Teta_f_des) AndAlso IsNumeric(Teta_r_des) AndAlso IsNumeric(ZR_TempIntRiscaldamento) Then
            Calcola_DetaTetaDes = (Teta_f_des + Teta_r_des) / 2 - ZR_TempIntRiscaldamento
        End If
        If Not Programma.isNumero(Calcola_DetaTetaDes) Then Calcola_DetaTetaDes = 0

    End Function

    ''' <summary>
    ''' Over-4 m counterpart of the suggestion helper. Both radiator kinds give 80/65,
    ''' Ventilconvettori_2013 gives 50/40 (a wider spread than the under-4 m 50/45), both floor
    ''' panel kinds give 35/30, Aerotermi_ad_acqua gives 64/45 and the radiant strip kind gives
    ''' 190/170. All other kinds leave the ByRef values unchanged.
    ''' </summary>
    Public Shared Sub Idronico_Suggerisci_TMandata_TRitorno_Maggiore4(ByVal Hmaggiore4 As E_SISTEMA_DI_EMISSIONE_Hmaggiore4, ByRef Teta_f_des As Double, ByRef Teta_r_des As Double)
        On Error Resume Next

        Select Case Hmaggiore4
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
                Teta_f_des = 80
                Teta_r_des = 65
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_interna_2013
                Teta_f_des = 80
                Teta_r_des = 65
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                Teta_f_des = 50
                Teta_r_des = 40
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
                Teta_f_des = 35
                Teta_r_des = 30
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_isolati
                Teta_f_des = 35
                Teta_r_des = 30
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                Teta_f_des = 64
                Teta_r_des = 45
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Striscie_radianti_ad_acqua_a_vapore_a_fuoco_diretto
                Teta_f_des = 190
                Teta_r_des = 170

        End Select

    End Sub

    ''' <summary>
    ''' Tells whether an over-4 m emitter kind has electric emission auxiliaries: True for the two
    ''' air generator kinds, Aerotermi_ad_acqua and Ventilconvettori_2013, and False for every other
    ''' kind.
    ''' </summary>
    Public Shared Function SistemaDiEmissione_Hmaggiore4_Permette_AusiliariElettriciEmissione_2013(ByVal tipologia As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal e As E_SISTEMA_DI_EMISSIONE_Hmaggiore4) As Boolean
        On Error Resume Next
        Select Case e
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                Return True

            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                Return True

            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_pensile_a_condensazione
                Return True

            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                Return True

            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013
                Return False

            Case Else
                Return False

        End Select


    End Function

    ''' <summary>
    ''' Under 4 m, Ventilconvettori and the aeraulic vents always have auxiliaries, and
    ''' Termoconvettori has them only when tipologia is Diretto. For any other tipologia the inner
    ''' Select matches nothing and control reaches the final Return False, the same result as for
    ''' every kind not listed.
    ''' </summary>
    Public Shared Function SistemaDiEmissione_Hminore4_Permette_AusiliariElettriciEmissione_2013(ByVal tipologia As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal e As E_SISTEMA_DI_EMISSIONE_Hminore4) As Boolean
        On Error Resume Next
        Select Case e
            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                Return True

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                Select Case tipologia
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        Return True
                End Select

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico
                Return True


        End Select

        Return False

    End Function

    ''' <summary>
    ''' Maps a display string back to an under-4 m kind by comparing it with resource texts in
    ''' order, so the first match wins. An unmatched string returns the enum default 0,
    ''' Radiatori_su_parete_esterna_isolata, because the function then ends without a Return.
    ''' </summary>
    Public Shared Function SistemaDiEmissione_Hminore4_DaStringAEnum(ByVal e As String) As E_SISTEMA_DI_EMISSIONE_Hminore4
        On Error Resume Next
        Select Case e
            Case My.Resources.Radiatori_su_parete_esterna_is
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata

            Case My.Resources.Radiatori_su_parete_interna
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna

            Case My.Resources.Ventilconvettori_valori_riferi
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori

            Case My.Resources.Termoconvettori
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori

            Case My.Resources.Bocchette_e_diffusori_in_siste
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico

                '***********
                'raffrescappagemnto
                '***********

            Case My.Resources.Pannelli_isolati_annegato_a_pa
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_isolati_annegati_a_pavimento_2012

            Case My.Resources.Pannelli_non_isolati_annegati_
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_non_isolati_annegati_a_pavimento_2012

            Case My.Resources.Pannelli_annegati_a_soffitto
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto

            Case My.Resources.Pannelli_a_parete
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete

            Case My.Resources.Pannelli_annegati_a_pavimento
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013

            Case My.Resources.Riscaldatori_ad_infrarossi
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Riscaldatori_ad_infrarossi_2013

            Case My.Resources.Bocchette_e_diffusori_in_siste0
                Return E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto

        End Select

    End Function

    ''' <summary>
    ''' Inverse of the string-to-enum mapping for the kinds numbered 0 to 11; kinds numbered 12 and
    ''' above have no resource text and return Nothing.
    ''' </summary>
    Public Shared Function SistemaDiEmissione_Hminore4_DaEnumAString(ByVal e As E_SISTEMA_DI_EMISSIONE_Hminore4) As String
        On Error Resume Next
        Select Case e
            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                Return My.Resources.Radiatori_su_parete_esterna_is

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
                Return My.Resources.Radiatori_su_parete_interna

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                Return My.Resources.Ventilconvettori_valori_riferi

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                Return My.Resources.Termoconvettori

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico
                Return My.Resources.Bocchette_e_diffusori_in_siste

                '***********
                'raffrescappagemnto
                '***********

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_isolati_annegati_a_pavimento_2012
                Return My.Resources.Pannelli_isolati_annegato_a_pa

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_non_isolati_annegati_a_pavimento_2012
                Return My.Resources.Pannelli_non_isolati_annegati_

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto
                Return My.Resources.Pannelli_annegati_a_soffitto

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete
                Return My.Resources.Pannelli_a_parete

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                Return My.Resources.Pannelli_annegati_a_pavimento

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Riscaldatori_ad_infrarossi_2013
                Return My.Resources.Riscaldatori_ad_infrarossi

            Case E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto
                Return My.Resources.Bocchette_e_diffusori_in_siste0

        End Select

    End Function

    ''' <summary>
    ''' The same lookup for over-4 m kinds. It reuses four resource texts of the under-4 m mapping
    ''' (both radiator kinds, the fan coils and the vents), so one string maps to a different kind
    ''' in each function, and the caller must choose the function from the height class. Unmatched
    ''' text returns 0, Generatore_d_aria_calda_singolo_a_basamento_o_pensile.
    ''' </summary>
    Public Shared Function SistemaDiEmissione_Hmaggiore4_DaStringAEnum(ByVal e As String) As E_SISTEMA_DI_EMISSIONE_Hmaggiore4
        On Error Resume Next
        '*********************
        '*******2012*********
        '*********************
        Select Case e
            Case My.Resources.Generatore_d_aria_calda_singol
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
            Case My.Resources.Aerotermi_ad_acqua
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
            Case My.Resources.Generatore_d_aria_calda_singol0
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_pensile_a_condensazione
            Case My.Resources.Strisce_radianti_ad_acqua_a_va
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Striscie_radianti_ad_acqua_a_vapore_a_fuoco_diretto
            Case My.Resources.Riscaldatori_a_infrarossi
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Riscaldatori_ad_infrarossi
            Case My.Resources.Pannelli_a_pavimento_annegati
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
            Case My.Resources.Pannelli_a_pavimento_isolati
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_isolati

                '*********************
                '*******2013*********
                '*********************
            Case My.Resources.Radiatori_su_parete_esterna_is
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
            Case My.Resources.Radiatori_su_parete_interna
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_interna_2013
            Case My.Resources.Ventilconvettori_valori_riferi
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
            Case My.Resources.Bocchette_e_diffusori_in_siste
                Return E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013
        End Select

    End Function

    ''' <summary>
    ''' Covers the kinds numbered 0 to 10; kinds numbered 11 and above return Nothing, which
    ''' Stampa_Emissione_TerminaleErogazione passes on unchanged.
    ''' </summary>
    Public Shared Function SistemaDiEmissione_Hmaggiore4_DaEnumAString(ByVal e As E_SISTEMA_DI_EMISSIONE_Hmaggiore4) As String
        On Error Resume Next
        '*********************
        '*******2012*********
        '*********************
        Select Case e
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                Return My.Resources.Generatore_d_aria_calda_singol
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                Return My.Resources.Aerotermi_ad_acqua
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_pensile_a_condensazione
                Return My.Resources.Generatore_d_aria_calda_singol0
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Striscie_radianti_ad_acqua_a_vapore_a_fuoco_diretto
                Return My.Resources.Strisce_radianti_ad_acqua_a_va
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Riscaldatori_ad_infrarossi
                Return My.Resources.Riscaldatori_a_infrarossi
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
                Return My.Resources.Pannelli_a_pavimento_annegati
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_isolati
                Return My.Resources.Pannelli_a_pavimento_isolati

                '*********************
                '*******2013*********
                '*********************
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
                Return My.Resources.Radiatori_su_parete_esterna_is
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_interna_2013
                Return My.Resources.Radiatori_su_parete_interna
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                Return My.Resources.Ventilconvettori_valori_riferi
            Case E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013
                Return My.Resources.Bocchette_e_diffusori_in_siste

        End Select

    End Function
    '*******************************************************************************************************

    Public Overloads Sub ReadXml(ByVal reader As Xml.XmlReader)
        ' Reads the hand-written format produced by WriteXml. If the current node is not a
        ' Ramificazione_H element, nothing is consumed and the object is left as it was. Any
        ' failing statement is skipped and reading continues with the next one.
        On Error Resume Next
        If reader.Name = "Ramificazione_H" Then


            reader.ReadStartElement("Ramificazione_H")
            ' The base class reads its own elements first, in the same order WriteXml writes them,
            ' so the branch elements below start where it stops.
            MyBase.ReadXml(reader)

            ' These flags and values are reset because WriteXml omits them when they are False or
            ' 0. Without the reset, an absent element would keep the constructor default, for
            ' example Teta_f_des 80 instead of the 0 that was saved.
            CheckEtaRg = False
            cmbPannelliIntegrati_Annegati = 0
            cmbCaratteristiche = 0
            check1 = 0
            check2 = 0
            conoscoDato_Fi_des = 0
            Teta_f_des = 0
            Teta_r_des = 0
            boolTerminaliEmissione_InParallelo = 0
            boolPresenteValvola_sc = 0


            ' Each optional element is read only when it is the current node, so elements must
            ' arrive in exactly the order WriteXml writes them; if one is out of place, the If
            ' tests after it that expect later elements stop matching. Val parses the text Str
            ' wrote, leading space included, with a dot as the decimal separator.
            If reader.Name = "cmbTipoRegolazione" Then cmbTipoRegolazione = Val(reader.ReadElementString("cmbTipoRegolazione"))

            ' Boolean elements hold the text Str produced, and assigning that text to a Boolean
            ' property converts it back.
            If reader.Name = "CheckEtaRg" Then CheckEtaRg = reader.ReadElementString("CheckEtaRg")
            If reader.Name = "RadioBassaInerzia" Then RadioBassaInerzia = reader.ReadElementString("RadioBassaInerzia")

            If reader.Name = "cmbPannelliIntegrati_Annegati" Then cmbPannelliIntegrati_Annegati = Val(reader.ReadElementString("cmbPannelliIntegrati_Annegati"))
            If reader.Name = "cmbCaratteristiche" Then cmbCaratteristiche = Val(reader.ReadElementString("cmbCaratteristiche"))
            If reader.Name = "Eta_rg" Then Eta_rg = Val(reader.ReadElementString("Eta_rg"))

            If reader.Name = "LocaliHMinore4m" Then LocaliHMinore4m = reader.ReadElementString("LocaliHMinore4m")

            ' Emitter kinds come back as numbers through Val and are converted to the enum on
            ' assignment.
            If reader.Name = "enum_Descrizione_Maggiore4" Then enum_Descrizione_Maggiore4 = Val(reader.ReadElementString("enum_Descrizione_Maggiore4"))
            If reader.Name = "enum_Descrizione_Minore4" Then enum_Descrizione_Minore4 = Val(reader.ReadElementString("enum_Descrizione_Minore4"))

            If reader.Name = "check1" Then check1 = reader.ReadElementString("check1")
            If reader.Name = "check2" Then check2 = reader.ReadElementString("check2")

            ' An element named check3_2012, if present, is read and discarded so that the elements
            ' after it still line up.
            If reader.Name = "check3_2012" Then reader.ReadElementString()

            '*******************2012******************************************
            ' Proprieta' riscaldamento 2012 X
            'TERMINALE DI EMISSIONE //5646-TERMINALI EMISSIONE.doc Calcolo della potenza al campo W... (29)

            If reader.Name = "cmbHLocale" Then cmbHLocale = Val(reader.ReadElementString("cmbHLocale"))
            If reader.Name = "indexTipologieTerminale_2012" Then indexTipologieTerminale_2012 = Val(reader.ReadElementString("indexTipologieTerminale_2012"))

            If reader.Name = "indexPortataAria" Then indexPortataAria = Val(reader.ReadElementString("indexPortataAria"))
            If reader.Name = "indexCmbVentilatore" Then indexCmbVentilatore = Val(reader.ReadElementString("indexCmbVentilatore"))
            If reader.Name = "Wvn" Then Wvn = Val(reader.ReadElementString("Wvn"))
            If reader.Name = "GH2O" Then GH2O = Val(reader.ReadElementString("GH2O"))
            If reader.Name = "Wdir" Then Wdir = Val(reader.ReadElementString("Wdir"))
            If reader.Name = "Wind" Then Wind = Val(reader.ReadElementString("Wind"))

            '*******************2013*************
            If reader.Name = "Fi_des" Then Fi_des = Val(reader.ReadElementString("Fi_des"))
            If reader.Name = "Teta_f_des" Then Teta_f_des = Val(reader.ReadElementString("Teta_f_des"))
            If reader.Name = "Teta_r_des" Then Teta_r_des = Val(reader.ReadElementString("Teta_r_des"))
            If reader.Name = "DeltaTeta_des" Then DeltaTeta_des = Val(reader.ReadElementString("DeltaTeta_des"))
            If reader.Name = "conoscoDato_Fi_des" Then conoscoDato_Fi_des = reader.ReadElementString("conoscoDato_Fi_des")
            ' Both collections read their own elements from the current position; their slot
            ' between conoscoDato_Fi_des and boolTerminaliEmissione_InParallelo has to match
            ' WriteXml.
            coll_StruttureAnnegate.ReadXml(reader)
            coll_TerminaliEmissione.ReadXml(reader)
            If reader.Name = "boolTerminaliEmissione_InParallelo" Then boolTerminaliEmissione_InParallelo = reader.ReadElementString("boolTerminaliEmissione_InParallelo")

            ' The list is replaced rather than appended to, then filled from consecutive
            ' GUID_Portata_Aria_Meccanica elements; if there are none, it stays empty.
            listaGUID_PortateAriaMeccaniche = New List(Of String)
            Do While reader.Name = "GUID_Portata_Aria_Meccanica"
                listaGUID_PortateAriaMeccaniche.Add(reader.ReadElementString("GUID_Portata_Aria_Meccanica"))
            Loop
            '***SISTEMA DI DISTRIBUZIONE 2013   ********************************CLASSE IN 5601
            If reader.Name = "boolPompaInAmbienteRiscaldato_sc" Then boolPompaInAmbienteRiscaldato_sc = reader.ReadElementString("boolPompaInAmbienteRiscaldato_sc")
            If reader.Name = "PotenzeAusiliariSistemaDistribuzione_sc" Then PotenzeAusiliariSistemaDistribuzione_sc = Val(reader.ReadElementString("PotenzeAusiliariSistemaDistribuzione_sc"))
            If reader.Name = "cmbTipoVelocita_sc" Then cmbTipoVelocita_sc = Val(reader.ReadElementString("cmbTipoVelocita_sc"))

            If reader.Name = "PotenzeAusiliariSistemaDistribuzione_tr" Then PotenzeAusiliariSistemaDistribuzione_tr = Val(reader.ReadElementString("PotenzeAusiliariSistemaDistribuzione_tr"))
            If reader.Name = "cmbTipoVelocita_tr" Then cmbTipoVelocita_tr = Val(reader.ReadElementString("cmbTipoVelocita_tr"))

            '***************IL BOLL PER ALTRO*****************************
            If reader.Name = "boolPresenteValvola_sc" Then boolPresenteValvola_sc = reader.ReadElementString("boolPresenteValvola_sc")

            'DISTRIBUZIONE CARICO 2013 (7)
            If reader.Name = "T_f_des_sc" Then T_f_des_sc = Val(reader.ReadElementString("T_f_des_sc"))

            ' Consumes the closing Ramificazione_H tag, leaving the reader positioned after this
            ' branch.
            reader.ReadEndElement()
        End If


    End Sub

    Public Overloads Sub WriteXml(ByVal writer As Xml.XmlWriter)
        ' Writes the format ReadXml expects: base data first, then the branch properties in a
        ' fixed order, many of them only when non-zero or True. The order here and in ReadXml must
        ' change together.
        On Error Resume Next

        writer.WriteStartElement("Ramificazione_H")

        MyBase.WriteXml(writer)


        ' Str writes numbers with a dot and a leading space for non-negative values; Str(3) gives
        ' " 3", which Val reads back as 3.
        writer.WriteElementString("cmbTipoRegolazione", Str(cmbTipoRegolazione))

        ' CheckEtaRg is written only when True; ReadXml's reset to False restores the omitted
        ' case.
        If CheckEtaRg = True Then writer.WriteElementString("CheckEtaRg", Str(CheckEtaRg))
        writer.WriteElementString("RadioBassaInerzia", Str(RadioBassaInerzia))

        ' For an Integer, <> Nothing means <> 0, so index 0 is never written and reads back as 0
        ' through ReadXml's reset or the property default.
        If cmbPannelliIntegrati_Annegati <> Nothing Then writer.WriteElementString("cmbPannelliIntegrati_Annegati", Str(cmbPannelliIntegrati_Annegati))
        If cmbCaratteristiche <> Nothing Then writer.WriteElementString("cmbCaratteristiche", Str(cmbCaratteristiche))
        ' Eta_rg, RadioBassaInerzia, LocaliHMinore4m and both emitter kinds are always written, so
        ' a load restores the saved value rather than the defaults 0.93, True and True.
        writer.WriteElementString("Eta_rg", Str(Eta_rg))

        writer.WriteElementString("LocaliHMinore4m", Str(LocaliHMinore4m))

        writer.WriteElementString("enum_Descrizione_Maggiore4", Str(enum_Descrizione_Maggiore4))
        writer.WriteElementString("enum_Descrizione_Minore4", Str(enum_Descrizione_Minore4))

        If check1 = True Then writer.WriteElementString("check1", Str(check1))
        If check2 = True Then writer.WriteElementString("check2", Str(check2))

        If cmbHLocale <> Nothing Then writer.WriteElementString("cmbHLocale", Str(cmbHLocale))
        If indexTipologieTerminale_2012 <> Nothing Then writer.WriteElementString("indexTipologieTerminale_2012", Str(indexTipologieTerminale_2012))

        If indexPortataAria <> Nothing Then writer.WriteElementString("indexPortataAria", Str(indexPortataAria))
        If indexCmbVentilatore <> Nothing Then writer.WriteElementString("indexCmbVentilatore", Str(indexCmbVentilatore))
        If Wvn <> 0 Then writer.WriteElementString("Wvn", Str(Wvn))
        If GH2O <> 0 Then writer.WriteElementString("GH2O", Str(GH2O))
        If Wdir <> 0 Then writer.WriteElementString("Wdir", Str(Wdir))
        If Wind <> 0 Then writer.WriteElementString("Wind", Str(Wind))

        If Fi_des <> 0 Then writer.WriteElementString("Fi_des", Str(Fi_des))
        If Teta_f_des <> 0 Then writer.WriteElementString("Teta_f_des", Str(Teta_f_des))
        If Teta_r_des <> 0 Then writer.WriteElementString("Teta_r_des", Str(Teta_r_des))
        If DeltaTeta_des <> 0 Then writer.WriteElementString("DeltaTeta_des", Str(DeltaTeta_des))
        If conoscoDato_Fi_des = True Then writer.WriteElementString("conoscoDato_Fi_des", Str(conoscoDato_Fi_des))
        coll_StruttureAnnegate.WriteXml(writer)
        coll_TerminaliEmissione.WriteXml(writer)
        If boolTerminaliEmissione_InParallelo Then writer.WriteElementString("boolTerminaliEmissione_InParallelo", Str(boolTerminaliEmissione_InParallelo))

        ' An empty list produces no GUID elements, which ReadXml's loop reads back as an empty
        ' list.
        For Each CodeGuid As String In listaGUID_PortateAriaMeccaniche
            writer.WriteElementString("GUID_Portata_Aria_Meccanica", CodeGuid)
        Next
        '***SISTEMA DI DISTRIBUZIONE 2013   ********************************CLASSE IN 5601
        writer.WriteElementString("boolPompaInAmbienteRiscaldato_sc", Str(boolPompaInAmbienteRiscaldato_sc))
        If PotenzeAusiliariSistemaDistribuzione_sc <> 0 Then writer.WriteElementString("PotenzeAusiliariSistemaDistribuzione_sc", Str(PotenzeAusiliariSistemaDistribuzione_sc))
        If cmbTipoVelocita_sc <> Nothing Then writer.WriteElementString("cmbTipoVelocita_sc", Str(cmbTipoVelocita_sc))

        If PotenzeAusiliariSistemaDistribuzione_tr <> 0 Then writer.WriteElementString("PotenzeAusiliariSistemaDistribuzione_tr", Str(PotenzeAusiliariSistemaDistribuzione_tr))
        If cmbTipoVelocita_tr <> Nothing Then writer.WriteElementString("cmbTipoVelocita_tr", Str(cmbTipoVelocita_tr))
        '***************IL BOLL PER ALTRO*****************************
        If boolPresenteValvola_sc <> False Then writer.WriteElementString("boolPresenteValvola_sc", Str(boolPresenteValvola_sc))

        'DISTRIBUZIONE CARICO 2013 (7)
        If T_f_des_sc <> 0 Then writer.WriteElementString("T_f_des_sc", Str(T_f_des_sc))

        ' Closes Ramificazione_H, which ReadXml consumes with ReadEndElement.
        writer.WriteEndElement()
    End Sub
#Region "stampa******************************************************************"
    ''' <summary>
    ''' Maps indexTipologieTerminale_2012 values 0 to 4 to their resource labels; any other index
    ''' returns Nothing because the function ends without a Return.
    ''' </summary>
    Public Function Stampa_Emissione_AusiliariElettrici_Categoria_2012() As String
        On Error Resume Next
        Select Case indexTipologieTerminale_2012
            Case 0
                Return My.Resources.Terminali_privi_di_ventilatore
            Case 1
                Return My.Resources.Terminali_di_erogazione_per_im
            Case 2
                Return My.Resources.Terminali_di_erogazione_ad_acq
            Case 3
                Return My.Resources.Generatori_d_aria_calda_non_ca
            Case 4
                Return My.Resources.Generatori_d_aria_calda_canali

        End Select

    End Function

    ''' <summary>
    ''' Picks the label through whichever emitter enum LocaliHMinore4m puts in force.
    ''' </summary>
    Public Function Stampa_Emissione_TerminaleErogazione() As String
        On Error Resume Next
        If LocaliHMinore4m Then
            Return SistemaDiEmissione_Hminore4_DaEnumAString(enum_Descrizione_Minore4)
        End If
        Return SistemaDiEmissione_Hmaggiore4_DaEnumAString(enum_Descrizione_Maggiore4)

    End Function

    ''' <summary>
    ''' Labels for control types 0 to 5, in the same order as Krh and Calcola_EtaRg_2013; an unknown
    ''' index gives an empty string rather than Nothing.
    ''' </summary>
    Public Shared Function Regolazione_Tipo(ByVal cmbTipoRegolazione As Integer) As String
        On Error Resume Next
        Select Case cmbTipoRegolazione
            Case 0
                Return My.Resources.Solo_climatica_compensazione_c
            Case 1
                Return My.Resources.Solo_di_zona
            Case 2
                Return My.Resources.Solo_per_singolo_ambiente
            Case 3
                Return My.Resources.Zona_climatica
            Case 4
                Return My.Resources.Per_singolo_ambiente_climatica
            Case 5
                Return My.Resources.Regolazione_manuale_termostato
        End Select

        Return ""
    End Function

    ''' <summary>
    ''' Instance shortcut that passes this branch's cmbTipoRegolazione to the shared
    ''' Regolazione_Tipo.
    ''' </summary>
    Public Function Stampa_Regolazione_Tipo() As String
        On Error Resume Next
        Return Regolazione_Tipo(cmbTipoRegolazione)
    End Function

    ''' <summary>
    ''' Fixed labels for the characteristics indices that Calcola_EtaRg_2013 uses as rows; an
    ''' unknown index gives an empty string.
    ''' </summary>
    Public Function Stampa_Regolazione_Caratteristiche() As String
        On Error Resume Next
        Select Case cmbCaratteristiche
            Case 0
                Return "On off"
            Case 1
                Return "PI o PID"
            Case 2
                Return "P banda prop. 0,5 °C"
            Case 3
                Return "P banda prop. 1 °C"
            Case 4
                Return "P banda prop. 2 °C"
        End Select

        Return ""
    End Function
#End Region



End Class
