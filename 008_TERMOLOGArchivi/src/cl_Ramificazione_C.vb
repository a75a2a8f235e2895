' Stores the data sheet of a C branch (emission terminals, design flow and return temperatures,
' efficiencies, control settings) together with output objects that are filled elsewhere, and
' derives a few values from the terminal collection. The constructors, the reset block in ReadXml
' and the skip-if-default tests in WriteXml share one set of defaults, so a value equal to its
' default can round-trip without being written. ReadXml and WriteXml wrap the base class's own
' elements inside a "Ramificazione_C" element and must keep the same element order, because each
' read checks only the current element's name. The shared functions and enums turn combo indices
' into display labels and fixed efficiencies.
Imports TERMOLOG.Archivi.Edificio.Edificio
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Strumenti

''' <summary>
''' Fabbisogno Ventilato - Scheda dati: C
''' </summary>
<Serializable(), System.Xml.Serialization.XmlRoot("RamC")> Public Class cl_Ramificazione_C
    Inherits cl_Ramificazione

    ''' <summary>
    ''' Builds a branch tied to a plant system. The GUID goes to the base class, and
    ''' PotenzaEmissione later uses it to look up the owning system in the building. Each property
    ''' with a non-zero or non-empty default is set here, so a new branch matches what ReadXml
    ''' assumes before it reads optional elements.
    ''' </summary>
    Sub New(ByVal _GUID_SI As String)
        MyBase.New(_GUID_SI)
        AltroTerminaleRegolazione = ""
        ' 0.98 is the value CalcolaEtaE gives for Ventilconvettori_idronici, which is also the
        ' terminal type that cmbTerminaleErogazione holds through its enum default of 0.
        Eta_e = 0.98
        AltroCategorieTerminali = ""
        cmbPortataAria = 0
        PotenzaElettrica = 0
        cmbVentilatore = 0
        ' A flow of 7 °C and a return of 12 °C are the fallback temperatures. CreaTerminale copies
        ' them into a terminal when none exists yet, and the CENED20 properties return them in
        ' that case.
        Teta_f_des = 7
        Teta_r_des = 12
        conoscoDato_Fi_des = False

        ' Created here so that the Count tests in CENED20_Teta_f_des, CENED20_Teta_r_des and
        ' CreaTerminale, and the loop in CalcolaFiDes, work on an empty collection rather than on
        ' Nothing.
        coll_TerminaliEmissione = New cl_Ramificazione_Collezione_TerminaleEmissione
        boolTerminaliEmissione_InParallelo = False

        ' Starts empty. WriteXml writes one element per GUID and ReadXml rebuilds the list, so an
        ' empty list simply writes nothing.
        listaGUID_PortateAriaMeccaniche = New List(Of String)

        cmbSistemaControllo = 0
        AltroSistemaControllo = ""
        cmbTipologia = 0
        Eta_rg = 0.84
        T_f_des_sc = 0

        ' The output objects are allocated up front because PotenzaEmissione reads
        ' outEMI.Fi_des_Aria directly.
        outEMI = New cl_Ramificazione_H_C_OUTPUT_Emissione
        outDISCarichi_2013 = New cl_Ramificazione_H_C_OUTPUT_DistribuzioneCarico_2013
        outFABB_EFF_C_2013 = New cl_Ramificazione_H_C_OUTPUT_Fabbisogno_Effettivo_2013
        outDISIdro_DETT_2013 = New cl_Ramificazione_H_C_OUTPUT_DistribuzioneIdronica_2013
        outDISAria_2013 = New cl_Ramificazione_H_C_OUTPUT_DistribuzioneAeraulica_2013
        ' Default display name given to a branch created with a system GUID.
        Nome = "RC1"
    End Sub
    ''' <summary>
    ''' Parameterless constructor, the form XmlSerializer needs to create the object. It sets the
    ''' same defaults as the other constructor, relies on the base class's parameterless constructor
    ''' for GUID_SI, and does not assign Nome.
    ''' </summary>
    Sub New()
        AltroTerminaleRegolazione = ""
        Eta_e = 0.98
        AltroCategorieTerminali = ""
        cmbPortataAria = 0
        PotenzaElettrica = 0
        cmbVentilatore = 0
        Teta_f_des = 7
        Teta_r_des = 12
        conoscoDato_Fi_des = False

        coll_TerminaliEmissione = New cl_Ramificazione_Collezione_TerminaleEmissione
        boolTerminaliEmissione_InParallelo = False

        listaGUID_PortateAriaMeccaniche = New List(Of String)

        cmbSistemaControllo = 0
        AltroSistemaControllo = ""
        cmbTipologia = 0
        Eta_rg = 0.84
        T_f_des_sc = 0

        outEMI = New cl_Ramificazione_H_C_OUTPUT_Emissione
        outDISCarichi_2013 = New cl_Ramificazione_H_C_OUTPUT_DistribuzioneCarico_2013
        outFABB_EFF_C_2013 = New cl_Ramificazione_H_C_OUTPUT_Fabbisogno_Effettivo_2013
        outDISIdro_DETT_2013 = New cl_Ramificazione_H_C_OUTPUT_DistribuzioneIdronica_2013
        outDISAria_2013 = New cl_Ramificazione_H_C_OUTPUT_DistribuzioneAeraulica_2013
    End Sub

#Region "Dati"
    ''' <summary>
    ''' Dato n. 1
    ''' </summary>
    <XmlAttribute("c1")> Public Property cmbTerminaleErogazione() As E_TERMINALE_EROGAZIONE
    ''' <summary>
    ''' Dato n. 2
    ''' </summary>
    <XmlAttribute("c2")> Public Property AltroTerminaleRegolazione() As String
    ''' <summary>
    ''' Dato n. 3
    ''' </summary>
    <XmlAttribute("c3")> Public Property Eta_e() As Double
    ''' <summary>
    ''' Dato n. 4
    ''' </summary>
    <XmlAttribute("c4")> Public Property cmbCategorieTerminali() As E_CATEGORIE_TERMINALI
    ''' <summary>
    ''' Dato n. 5
    ''' </summary>
    <XmlAttribute("c5")> Public Property AltroCategorieTerminali() As String
    ''' <summary>
    ''' Dato n. 6
    ''' </summary>
    <XmlAttribute("c6")> Public Property cmbPortataAria() As Integer
    ''' <summary>
    ''' Dato n. 7
    ''' </summary>
    <XmlAttribute("c7")> Public Property PotenzaElettrica() As Double
    ''' <summary>
    ''' Dato n. 8
    ''' </summary>
    <XmlAttribute("c8")> Public Property cmbVentilatore() As Integer
    ''' <summary>
    ''' Dato n. 9
    ''' </summary>
    <XmlAttribute("c9")> Public Property Fi_des() As Double
    ''' <summary>
    ''' Dato n. 10
    ''' </summary>
    <XmlAttribute("c10")> Public Property Teta_f_des() As Double
    ''' <summary>
    ''' Dato n. 11
    ''' </summary>
    <XmlAttribute("c11")> Public Property Teta_r_des() As Double
    ''' <summary>
    ''' Dato n. 12
    ''' </summary>
    <XmlAttribute("c12")> Public Property DeltaTeta_des() As Double
    ''' <summary>
    ''' Dato n. 13
    ''' </summary>
    <XmlAttribute("c13")> Public Property conoscoDato_Fi_des() As Boolean

    ''' <summary>
    ''' Dati dei terminali
    ''' </summary>
    <XmlArray("terminali"), XmlArrayItem("t")> Public Property coll_TerminaliEmissione() As cl_Ramificazione_Collezione_TerminaleEmissione
    ''' <summary>
    ''' Indica se i terminali sono collegati in parallelo.
    ''' </summary>
    <XmlAttribute("c15")> Public Property boolTerminaliEmissione_InParallelo() As Boolean
    ''' <summary>
    ''' Design flow temperature when terminals exist: the lowest T_mandata among them. The seed is
    ''' Double.MaxValue, so the first terminal always wins the first comparison. Example: terminals
    ''' at 7 and 9 °C give 7. With no terminals the property falls back to Teta_f_des.
    ''' </summary>
    ReadOnly Property CENED20_Teta_f_des() As Double
        Get
            If coll_TerminaliEmissione.Count > 0 Then
                CENED20_Teta_f_des = Double.MaxValue
                For Each t As cl_Ramificazione_TerminaleEmissione In coll_TerminaliEmissione
                    CENED20_Teta_f_des = Math.Min(CENED20_Teta_f_des, t.T_mandata)
                Next
            Else
                CENED20_Teta_f_des = Teta_f_des
            End If
        End Get
    End Property
    ''' <summary>
    ''' Mirror of the flow property for the return side: the highest T_ritorno, seeded with
    ''' Double.MinValue. Example: terminals at 12 and 14 °C give 14, and an empty collection gives
    ''' Teta_r_des.
    ''' </summary>
    ReadOnly Property CENED20_Teta_r_des() As Double
        Get
            If coll_TerminaliEmissione.Count > 0 Then
                CENED20_Teta_r_des = Double.MinValue
                For Each t As cl_Ramificazione_TerminaleEmissione In coll_TerminaliEmissione
                    CENED20_Teta_r_des = Math.Max(CENED20_Teta_r_des, t.T_ritorno)
                Next
            Else
                CENED20_Teta_r_des = Teta_r_des
            End If
        End Get
    End Property

    ''' <summary>
    ''' Lista dei GUID delle portate d'aria considerate agganciate al terminale di regolazione. Utile per il fabbisogno dei rendimenti.
    ''' </summary>
    <XmlArray("portate"), XmlArrayItem("p")> Public Property listaGUID_PortateAriaMeccaniche() As List(Of String)
    ''' <summary>
    ''' Dato n. 17
    ''' </summary>
    <XmlAttribute("c17")> Public Property GH2O() As Double
    ''' <summary>
    ''' Dato n. 18
    ''' </summary>
    <XmlAttribute("c18")> Public Property Wdir() As Double
    ''' <summary>
    ''' Dato n. 19
    ''' </summary>
    <XmlAttribute("c19")> Public Property Wind() As Double
    ''' <summary>
    ''' Dato n. 20
    ''' </summary>
    <XmlAttribute("c20")> Public Property cmbSistemaControllo() As Integer
    ''' <summary>
    ''' Dato n. 21
    ''' </summary>
    <XmlAttribute("c21")> Public Property AltroSistemaControllo() As String
    ''' <summary>
    ''' Dato n. 22
    ''' </summary>
    <XmlAttribute("c22")> Public Property cmbTipologia() As Integer
    ''' <summary>
    ''' Dato n. 23
    ''' </summary>
    <XmlAttribute("c23")> Public Property Eta_rg() As Double
    ''' <summary>
    ''' Dato n. 24
    ''' </summary>
    <XmlAttribute("c24")> Public Property PotenzeAusiliariSistemaDistribuzione_sc() As Double
    ''' <summary>
    ''' Dato n. 25
    ''' </summary>
    <XmlAttribute("c25")> Public Property cmbTipoVelocita_sc() As Integer
    ''' <summary>
    ''' Dato n. 26
    ''' </summary>
    <XmlAttribute("c26")> Public Property PotenzeAusiliariSistemaDistribuzione_tr() As Double
    ''' <summary>
    ''' Dato n. 27
    ''' </summary>
    <XmlAttribute("c27")> Public Property cmbTipoVelocita_tr() As Integer
    ''' <summary>
    ''' Dato n. 28
    ''' </summary>
    <XmlAttribute("c28")> Public Property T_f_des_sc() As Double
#End Region

#Region "Output"
    ''' <summary>
    ''' Output: potenza di emissione
    ''' </summary>
    <XmlElement("outE")> Public Property outEMI() As cl_Ramificazione_H_C_OUTPUT_Emissione
    ''' <summary>
    ''' Output per la distribuzione carico
    ''' </summary>
    <XmlElement("outDC")> Public Property outDISCarichi_2013() As cl_Ramificazione_H_C_OUTPUT_DistribuzioneCarico_2013
    ''' <summary>
    ''' Output per il Fabbisogno effettivo.
    ''' </summary>
    <XmlElement("outFE")> Public Property outFABB_EFF_C_2013() As cl_Ramificazione_H_C_OUTPUT_Fabbisogno_Effettivo_2013
    ''' <summary>
    ''' Output per la Distribuzione Idronica
    ''' </summary>
    <XmlElement("outDI")> Public Property outDISIdro_DETT_2013() As cl_Ramificazione_H_C_OUTPUT_DistribuzioneIdronica_2013
    ''' <summary>
    ''' Output per la Distribuzione Aeraulica
    ''' </summary>
    <XmlElement("outDA")> Public Property outDISAria_2013() As cl_Ramificazione_H_C_OUTPUT_DistribuzioneAeraulica_2013
#End Region
    ''' <summary>
    ''' Chooses which design power represents this branch. The owning system is found among the
    ''' building's C systems by this branch's GUID_SI. A system that is aeraulic and not mixed
    ''' air-water uses the air-side result in outEMI, so that output must be calculated first. Every
    ''' other system uses Fi_des, either as entered or as summed by CalcolaFiDes.
    ''' </summary>
    ReadOnly Property PotenzaEmissione(ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio) As Double
        Get
            Dim si As cl_SistemaImpiantistico_C = Edificio.SistemiImpiantistici_C.Find(Me.GUID_SI)
            If si.IsAeraulico AndAlso Not si.Aeraulico_bool_ImpiantoMistoAriaAcqua Then
                PotenzaEmissione = Me.outEMI.Fi_des_Aria
            Else
                PotenzaEmissione = Me.Fi_des
            End If
        End Get
    End Property
    ''' <summary>
    ''' Questa funzione crea un terminale erogazione.
    ''' Se esistono dei terminali, quello creato avrà gli stessi dati.
    ''' Se non esistono, si creano dei dati di "default".
    ''' </summary>
    Public Function CreaTerminale(ByVal TZona As Double) As cl_Ramificazione_TerminaleEmissione
        ' Under On Error Resume Next, a failing step such as the clone or the terminal's own
        ' calculation is skipped, and the terminal is still returned in whatever state it reached.
        On Error Resume Next
        Dim t As New cl_Ramificazione_TerminaleEmissione
        ' When terminals exist, the new one copies the first terminal so that it matches the
        ' existing ones. Only the GUID is replaced, which makes the copy a distinct item.
        If Me.coll_TerminaliEmissione.Count > 0 Then
            t = Me.coll_TerminaliEmissione(0).Clone
            t.GUID = System.Guid.NewGuid.ToString
        Else
            ' With no terminals, a fan-coil terminal is built from the branch's design
            ' temperatures, a curve exponent of 1.3 and a nominal power of 80.
            t = New cl_Ramificazione_TerminaleEmissione
            t.T_mandata = Me.Teta_f_des
            t.T_ritorno = Me.Teta_r_des
            t.tipoTerminaleMin4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
            t.tipoTerminaleMagg4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
            t.Esponente_curva = 1.3
            ' Example: TZona 26 with 7 and 12 °C gives a fluid mean of 9.5 and a stored value of
            ' 26 - 9.5 = 16.5.
            t.Differenza_T_media_fluido_ambiente = TZona - (t.T_mandata + t.T_ritorno) / 2
            t.Potenza_termica_nominale = 80
        End If
        ' Set after both branches, so a clone of a terminal with a different multiplier still
        ' starts at 1.
        t.CoeffMolt = 1
        ' Calculates the terminal for the C service at the zone temperature. The result is
        ' returned without being added to coll_TerminaliEmissione; adding it is left to the
        ' caller.
        t.Calcola(ClGlobal.E_SERVIZIO.C, TZona)
        Return t
    End Function
    ''' <summary>
    ''' Replaces Fi_des with the sum of the terminals' Fi_des. Terminals of 1.2 and 0.8 give 2.0,
    ''' and an empty collection gives 0. It overwrites any value entered by hand, whatever
    ''' conoscoDato_Fi_des holds.
    ''' </summary>
    Sub CalcolaFiDes()
        Dim h As Double
        For Each t As cl_Ramificazione_TerminaleEmissione In Me.coll_TerminaliEmissione
            h += t.Fi_des
        Next
        Me.Fi_des = h
    End Sub
    ''' <summary>
    ''' Calcola delta teta des
    ''' </summary>
    ''' <param name="Teta_f_des">ingresso [°C]</param>
    ''' <param name="Teta_r_des">ritorno [°C]</param>
    ''' <param name="TempIntRaffrescamento">interno [°C]</param>
    Shared Function Calcola_DetaTetaDes(ByVal Teta_f_des As Double, ByVal Teta_r_des As Double, ByVal TempIntRaffrescamento As Double) As Double
        ' Errors in the arithmetic are skipped, so the result stays at 0 or at whatever was
        ' computed before the error.
        On Error Resume Next
        If IsNumeric(Teta_f_des) AndAlso IsNumeric(Teta_r_des) AndAlso IsNumeric(TempIntRaffrescamento) Then
            ' Room temperature minus the mean of flow and return. Example: a 27 °C room with 7 and
            ' 13 °C gives 27 - 10 = 17.
            Calcola_DetaTetaDes = TempIntRaffrescamento - (Teta_f_des + Teta_r_des) / 2
        End If
        ' Any result that Programma.isNumero does not accept is returned as 0, so callers always
        ' get a number.
        If Not Programma.isNumero(Calcola_DetaTetaDes) Then
            Calcola_DetaTetaDes = 0
        End If
    End Function
    ''' <summary>
    ''' Returns a fixed emission efficiency per terminal type: 0.98 or 0.97 for the six listed
    ''' types. Values not listed, such as RADIATORE or NON_DEFINITO, fall out of the Select and
    ''' return the Double default of 0.
    ''' </summary>
    Shared Function CalcolaEtaE(ByVal e As cl_Ramificazione_C.E_TERMINALE_EROGAZIONE) As Double
        On Error Resume Next
        Select Case e
            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici, _
            cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_soffitto
                Return 0.98
            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Armadi_autonomi, _
                cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette, _
                cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_pavimento, _
                cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Terminali_ad_espansione_diretta
                Return 0.97
        End Select
    End Function
#Region "IXmlSerializable"
    ''' <summary>
    ''' Reads only when the reader is positioned on a "Ramificazione_C" element; otherwise nothing
    ''' is consumed and the object is unchanged. Every optional read tests the current element name,
    ''' so elements must arrive in the order WriteXml produces them. An element in an unexpected
    ''' place stops the later fields from matching.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "Ramificazione_C" Then
            reader.ReadStartElement("Ramificazione_C")
            ' The base class reads its own elements before any of this class's elements, matching
            ' the order in WriteXml.
            MyBase.ReadXml(reader)

            '---------------------------
            'CORREZIONE DEL PROGRAMMA
            '---------------------------
            If reader.Name = "boolAccumuloAssente" Then reader.ReadElementString("boolAccumuloAssente")
            ' Elements a file may carry after the base data are read and discarded so the reader
            ' moves past them; their values are not kept.
            If reader.Name = "Kboll" Then reader.ReadElementString("Kboll")
            If reader.Name = "Tetas" Then reader.ReadElementString("Tetas")
            If reader.Name = "Tetaa" Then reader.ReadElementString("Tetaa")
            If reader.Name = "checkRicavaKboll" Then reader.ReadElementString("checkRicavaKboll")
            If reader.Name = "Ss" Then reader.ReadElementString("Ss")
            If reader.Name = "ds" Then reader.ReadElementString("ds")
            If reader.Name = "Lambdas" Then reader.ReadElementString("Lambdas")
            If reader.Name = "conoscoDim" Then reader.ReadElementString("conoscoDim")
            If reader.Name = "Fi" Then reader.ReadElementString("Fi")
            If reader.Name = "H" Then reader.ReadElementString("H")


            '---------------------------
            'INIZIALIZZAZIONE DELL'OGGETTO
            '---------------------------
            Me.AltroTerminaleRegolazione = ""
            ' The reset runs before the optional reads because WriteXml omits zeros, empty strings
            ' and False, so any field whose element is absent keeps the value set here. Eta_e and
            ' Eta_rg are written only when non-zero, so a stored 0 comes back as 0.98 and 0.84
            ' respectively.
            Me.Eta_e = 0.98
            Me.AltroCategorieTerminali = ""
            Me.cmbPortataAria = 0
            Me.PotenzaElettrica = 0
            Me.cmbVentilatore = 0
            Me.Fi_des = 0
            Me.DeltaTeta_des = 0
            Me.conoscoDato_Fi_des = False
            Me.boolTerminaliEmissione_InParallelo = False
            Me.Wind = 0
            Me.GH2O = 0
            Me.Wdir = 0
            Me.AltroSistemaControllo = ""
            Me.cmbSistemaControllo = 0
            Me.cmbTipologia = 0
            Me.Eta_rg = 0.84
            Me.PotenzeAusiliariSistemaDistribuzione_sc = 0
            Me.cmbTipoVelocita_sc = 0
            Me.PotenzeAusiliariSistemaDistribuzione_tr = 0
            Me.cmbTipoVelocita_tr = 0
            Me.T_f_des_sc = 0

            '---------------------------
            'INPUT
            '---------------------------
            If reader.Name = "cmbTerminaleErogazione" Then Me.cmbTerminaleErogazione = Val(reader.ReadElementString("cmbTerminaleErogazione"))
            If reader.Name = "AltroTerminaleRegolazione" Then Me.AltroTerminaleRegolazione = reader.ReadElementString("AltroTerminaleRegolazione")
            If reader.Name = "Eta_e" Then Me.Eta_e = Val(reader.ReadElementString("Eta_e"))
            If reader.Name = "cmbCategorieTerminali" Then Me.cmbCategorieTerminali = Val(reader.ReadElementString("cmbCategorieTerminali"))
            If reader.Name = "AltroCategorieTerminali" Then Me.AltroCategorieTerminali = reader.ReadElementString("AltroCategorieTerminali")
            If reader.Name = "Eta_e" Then Me.Eta_e = Val(reader.ReadElementString("Eta_e"))
            If reader.Name = "cmbPortataAria" Then Me.cmbPortataAria = Val(reader.ReadElementString("cmbPortataAria"))
            If reader.Name = "PotenzaElettrica" Then Me.PotenzaElettrica = Val(reader.ReadElementString("PotenzaElettrica"))
            If reader.Name = "cmbVentilatore" Then Me.cmbVentilatore = Val(reader.ReadElementString("cmbVentilatore"))
            If reader.Name = "Fi_des" Then Me.Fi_des = Val(reader.ReadElementString("Fi_des"))
            If reader.Name = "Teta_f_des" Then Me.Teta_f_des = Val(reader.ReadElementString("Teta_f_des"))
            If reader.Name = "Teta_r_des" Then Me.Teta_r_des = Val(reader.ReadElementString("Teta_r_des"))
            If reader.Name = "DeltaTeta_des" Then Me.DeltaTeta_des = Val(reader.ReadElementString("DeltaTeta_des"))
            ' The element text is converted to Boolean implicitly. The element is present only
            ' when True was written.
            If reader.Name = "conoscoDato_Fi_des" Then Me.conoscoDato_Fi_des = reader.ReadElementString("conoscoDato_Fi_des")

            ' The terminal collection reads its own block at this point, between
            ' conoscoDato_Fi_des and the parallel flag, matching WriteXml.
            Me.coll_TerminaliEmissione.ReadXml(reader)

            If reader.Name = "boolTerminaliEmissione_InParallelo" Then Me.boolTerminaliEmissione_InParallelo = reader.ReadElementString("boolTerminaliEmissione_InParallelo")

            ' The list is recreated so that reading again does not append to earlier GUIDs.
            ' Consecutive GUID elements are collected until a different element name appears; if
            ' there are none, the list is empty.
            Me.listaGUID_PortateAriaMeccaniche = New List(Of String)
            While reader.Name = "GUID_Portata_Aria_Meccanica"
                Me.listaGUID_PortateAriaMeccaniche.Add(reader.ReadElementString("GUID_Portata_Aria_Meccanica"))
            End While

            If reader.Name = "GH2O" Then Me.GH2O = Val(reader.ReadElementString("GH2O"))
            If reader.Name = "Wdir" Then Me.Wdir = Val(reader.ReadElementString("Wdir"))
            If reader.Name = "Wind" Then Me.Wind = Val(reader.ReadElementString("Wind"))
            If reader.Name = "cmbSistemaControllo" Then Me.cmbSistemaControllo = Val(reader.ReadElementString("cmbSistemaControllo"))
            If reader.Name = "AltroSistemaControllo" Then Me.AltroSistemaControllo = reader.ReadElementString("AltroSistemaControllo")
            If reader.Name = "cmbTipologia" Then Me.cmbTipologia = Val(reader.ReadElementString("cmbTipologia"))
            If reader.Name = "Eta_rg" Then Me.Eta_rg = Val(reader.ReadElementString("Eta_rg"))
            If reader.Name = "PotenzeAusiliariSistemaDistribuzione_sc" Then Me.PotenzeAusiliariSistemaDistribuzione_sc = Val(reader.ReadElementString("PotenzeAusiliariSistemaDistribuzione_sc"))
            If reader.Name = "cmbTipoVelocita_sc" Then Me.cmbTipoVelocita_sc = Val(reader.ReadElementString("cmbTipoVelocita_sc"))
            If reader.Name = "PotenzeAusiliariSistemaDistribuzione_tr" Then Me.PotenzeAusiliariSistemaDistribuzione_tr = Val(reader.ReadElementString("PotenzeAusiliariSistemaDistribuzione_tr"))
            If reader.Name = "cmbTipoVelocita_tr" Then Me.cmbTipoVelocita_tr = Val(reader.ReadElementString("cmbTipoVelocita_tr"))
            ' Read and discarded, because this class has no field for this element.
            If reader.Name = "boolPresenteValvola_sc" Then reader.ReadElementString("boolPresenteValvola_sc")
            If reader.Name = "T_f_des_sc" Then Me.T_f_des_sc = Val(reader.ReadElementString("T_f_des_sc"))


            '------------------
            'Chiusura scheda C:
            '------------------
            reader.ReadEndElement()
        End If
    End Sub
    ''' <summary>
    ''' Writes this class's data inside a "Ramificazione_C" element, after the base class's
    ''' elements. Fields equal to zero, empty text or False are omitted, and ReadXml restores them
    ''' from its reset block. On Error Resume Next lets a failing write be skipped while the rest
    ''' continues.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("Ramificazione_C")
        MyBase.WriteXml(writer)

        ' Str formats with a period as the decimal separator whatever the culture, and Val reads
        ' it back the same way, so the saved numbers do not depend on regional settings.
        writer.WriteElementString("cmbTerminaleErogazione", Str(Me.cmbTerminaleErogazione))
        If Me.AltroTerminaleRegolazione <> "" Then writer.WriteElementString("AltroTerminaleRegolazione", Me.AltroTerminaleRegolazione)
        If Me.Eta_e <> 0 Then writer.WriteElementString("Eta_e", Str(Me.Eta_e))
        writer.WriteElementString("cmbCategorieTerminali", Str(Me.cmbCategorieTerminali))
        If Me.AltroCategorieTerminali <> "" Then writer.WriteElementString("AltroCategorieTerminali", Me.AltroCategorieTerminali)
        If Me.cmbPortataAria <> 0 Then writer.WriteElementString("cmbPortataAria", Str(Me.cmbPortataAria))
        If Me.PotenzaElettrica <> 0 Then writer.WriteElementString("PotenzaElettrica", Str(Me.PotenzaElettrica))
        If Me.cmbVentilatore <> 0 Then writer.WriteElementString("cmbVentilatore", Str(Me.cmbVentilatore))
        If Me.Fi_des <> 0 Then writer.WriteElementString("Fi_des", Str(Me.Fi_des))
        ' Flow and return temperatures are written even when zero, because ReadXml does not reset
        ' them and relies on these elements.
        writer.WriteElementString("Teta_f_des", Str(Me.Teta_f_des))
        writer.WriteElementString("Teta_r_des", Str(Me.Teta_r_des))
        If Me.DeltaTeta_des <> 0 Then writer.WriteElementString("DeltaTeta_des", Str(Me.DeltaTeta_des))
        If Me.conoscoDato_Fi_des Then writer.WriteElementString("conoscoDato_Fi_des", Str(Me.conoscoDato_Fi_des))

        ' The terminal collection writes its own block here. Its position must stay between
        ' conoscoDato_Fi_des and the parallel flag for ReadXml to find it.
        Me.coll_TerminaliEmissione.WriteXml(writer)

        If Me.boolTerminaliEmissione_InParallelo Then writer.WriteElementString("boolTerminaliEmissione_InParallelo", Str(Me.boolTerminaliEmissione_InParallelo))
        ' One repeated element per GUID. ReadXml reads them with a loop on the same element name.
        For Each guidP As String In Me.listaGUID_PortateAriaMeccaniche
            writer.WriteElementString("GUID_Portata_Aria_Meccanica", guidP)
        Next
        If Me.GH2O <> 0 Then writer.WriteElementString("GH2O", Str(Me.GH2O))
        If Me.Wdir <> 0 Then writer.WriteElementString("Wdir", Str(Me.Wdir))
        If Me.Wind <> 0 Then writer.WriteElementString("Wind", Str(Me.Wind))

        If Me.cmbSistemaControllo <> 0 Then writer.WriteElementString("cmbSistemaControllo", Str(Me.cmbSistemaControllo))
        If Me.AltroSistemaControllo <> "" Then writer.WriteElementString("AltroSistemaControllo", Me.AltroSistemaControllo)
        If Me.cmbTipologia <> 0 Then writer.WriteElementString("cmbTipologia", Str(Me.cmbTipologia))
        If Me.Eta_rg <> 0 Then writer.WriteElementString("Eta_rg", Str(Me.Eta_rg))
        If Me.PotenzeAusiliariSistemaDistribuzione_sc <> 0 Then writer.WriteElementString("PotenzeAusiliariSistemaDistribuzione_sc", Str(Me.PotenzeAusiliariSistemaDistribuzione_sc))
        If Me.cmbTipoVelocita_sc <> 0 Then writer.WriteElementString("cmbTipoVelocita_sc", Str(Me.cmbTipoVelocita_sc))
        If Me.PotenzeAusiliariSistemaDistribuzione_tr <> 0 Then writer.WriteElementString("PotenzeAusiliariSistemaDistribuzione_tr", Str(Me.PotenzeAusiliariSistemaDistribuzione_tr))
        If Me.cmbTipoVelocita_tr <> 0 Then writer.WriteElementString("cmbTipoVelocita_tr", Str(Me.cmbTipoVelocita_tr))
        If Me.T_f_des_sc <> 0 Then writer.WriteElementString("T_f_des_sc", Str(Me.T_f_des_sc))

        '------------------
        'Chiusura scheda C:
        '------------------
        writer.WriteEndElement()
    End Sub
#End Region

#Region "Utility per cmb"
    ''' <summary>
    ''' Combo indices for the terminal category. The string conversions and the printing cover only
    ''' 0 to 3.
    ''' </summary>
    Enum E_CATEGORIE_TERMINALI
        Terminali_privi_di_ventilatore = 0
        Terminali_per_immissione_di_aria = 1
        Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore = 2
        Unità_canalizzabili = 3
        ' named by 021's cooling emission control (ctrZONA_Emissione_RAFF)
        AspirazioneMeccanica = 4
    End Enum
    ''' <summary>
    ''' Terminal types. The stored integer is what goes to XML, so existing members must keep their
    ''' numbers.
    ''' </summary>
    Enum E_TERMINALE_EROGAZIONE
        '"Ventilconvettori idronici"
        Ventilconvettori_idronici = 0
        '"Terminali ad espansione diretta, unità interne sistemi split, ecc."
        Terminali_ad_espansione_diretta = 1
        '"Armadi autonomi, ventilconvettori industriali posti in ambiente, travi fredde"
        Armadi_autonomi = 2
        '"Bocchette in sistemi ad aria canalizzata, anemostati, diffusori lineari a soffitto, terminali sistemi di dislocamento"
        Bocchette = 3
        '"Pannelli isolati annegati a pavimento"
        Pannelli_isolati_annegati_a_pavimento = 4
        '"Pannelli isolati annegati a soffitto"
        Pannelli_isolati_annegati_a_soffitto = 5
        ' named by part 024 (PDC)
        NON_DEFINITO = 6
        ' named by 021's emission-terminal dialog and cooling emission control
        RADIATORE = 7
        ''' <summary>
        ''' These values have no label in the string conversions and no case in CalcolaEtaE, which
        ''' returns 0 for them.
        ''' </summary>
        GENERATORE_CALDO_MT_CONVET = 8
        GENERATORE_CALDO_MT_RADIANT = 9
        GENERATORE_CALDO_MP_CONVET = 10
        GENERATORE_CALDO_MP_RADIANT = 11
        CONDENSAZ_CENTRALIZZ_CONVET = 12
        CONDENSAZ_CENTRALIZZ_RADIANT = 13
        BATTISCOPA_ELETTROCONVETTORE_BROAN = 14
    End Enum

    ''' <summary>
    ''' Maps a full label back to its category. A label not in the list leaves the Select without a
    ''' Return, so the enum default of 0, Terminali_privi_di_ventilatore, comes back.
    ''' AspirazioneMeccanica cannot be produced here.
    ''' </summary>
    Shared Function CategorieTerminali_DaStringAEnum(ByVal e As String) As E_CATEGORIE_TERMINALI
        On Error Resume Next
        Select Case e
            Case "Terminali privi di ventilatore (pannelli isolati dalle strutture ed annegati nelle strutture)"
                Return E_CATEGORIE_TERMINALI.Terminali_privi_di_ventilatore
            Case "Terminali per immissione di aria (bocchette e diffusori in genere)"
                Return E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria
            Case "Terminali ad acqua o ad espansione diretta con ventilatore a bordo (ventilconvettori, apparecchi in genere con ventilatore ausiliario)"
                Return E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore
            Case "Unità canalizzabili (unità pensili o a basamento - Roof top)"
                Return E_CATEGORIE_TERMINALI.Unità_canalizzabili
        End Select
    End Function
    ''' <summary>
    ''' Inverse of the previous function for values 0 to 3. AspirazioneMeccanica or any other value
    ''' returns Nothing.
    ''' </summary>
    Shared Function CategorieTerminali_DaEnumAString(ByVal e As E_CATEGORIE_TERMINALI) As String
        On Error Resume Next
        Select Case e
            Case E_CATEGORIE_TERMINALI.Terminali_privi_di_ventilatore
                Return "Terminali privi di ventilatore (pannelli isolati dalle strutture ed annegati nelle strutture)"
            Case E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria
                Return "Terminali per immissione di aria (bocchette e diffusori in genere)"
            Case E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore
                Return "Terminali ad acqua o ad espansione diretta con ventilatore a bordo (ventilconvettori, apparecchi in genere con ventilatore ausiliario)"
            Case E_CATEGORIE_TERMINALI.Unità_canalizzabili
                Return "Unità canalizzabili (unità pensili o a basamento - Roof top)"
        End Select
    End Function

    ''' <summary>
    ''' An unmatched label returns the enum default of 0, Ventilconvettori_idronici, the same result
    ''' as a real hydronic fan-coil choice.
    ''' </summary>
    Shared Function TerminaleDiErogazione_DaStringAEnum(ByVal e As String) As E_TERMINALE_EROGAZIONE
        On Error Resume Next
        Select Case e
            Case "Ventilconvettori idronici"
                Return E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici
            Case "Terminali ad espansione diretta, unità interne sistemi split, ecc."
                Return E_TERMINALE_EROGAZIONE.Terminali_ad_espansione_diretta
            Case "Armadi autonomi, ventilconvettori industriali posti in ambiente, travi fredde"
                Return E_TERMINALE_EROGAZIONE.Armadi_autonomi
            Case "Bocchette in sistemi ad aria canalizzata, anemostati, diffusori lineari a soffitto, terminali sistemi di dislocamento"
                Return E_TERMINALE_EROGAZIONE.Bocchette
            Case "Pannelli isolati annegati a pavimento"
                Return E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_pavimento
            Case "Pannelli isolati annegati a soffitto"
                Return E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_soffitto
        End Select
    End Function
    ''' <summary>
    ''' Only the six standard types have labels. NON_DEFINITO, RADIATORE and the generator values
    ''' return Nothing.
    ''' </summary>
    Shared Function TerminaleDiErogazione_DaEnumAString(ByVal e As E_TERMINALE_EROGAZIONE) As String
        On Error Resume Next
        Select Case e
            Case E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici
                Return "Ventilconvettori idronici"
            Case E_TERMINALE_EROGAZIONE.Terminali_ad_espansione_diretta
                Return "Terminali ad espansione diretta, unità interne sistemi split, ecc."
            Case E_TERMINALE_EROGAZIONE.Armadi_autonomi
                Return "Armadi autonomi, ventilconvettori industriali posti in ambiente, travi fredde"
            Case E_TERMINALE_EROGAZIONE.Bocchette
                Return "Bocchette in sistemi ad aria canalizzata, anemostati, diffusori lineari a soffitto, terminali sistemi di dislocamento"
            Case E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_pavimento
                Return "Pannelli isolati annegati a pavimento"
            Case E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_soffitto
                Return "Pannelli isolati annegati a soffitto"
        End Select
    End Function

    ''' <summary>
    ''' Printing label for the category. Any value outside 0 to 3, including AspirazioneMeccanica,
    ''' prints the free text in AltroCategorieTerminali.
    ''' </summary>
    Function Stampa_Emissione_CategorieTerminali() As String
        On Error Resume Next
        Select Case Me.cmbCategorieTerminali
            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_privi_di_ventilatore
                Return "Terminali privi di ventilatore (pannelli isolati dalle strutture ed annegati nelle strutture)"
            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria
                Return "Terminali per immissione di aria (bocchete e diffusori in genere)"
            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore
                Return "Terminali ad acqua o ad espansione diretta con ventilatore a bordo (ventilconvettori, apparecchi in genere con ventilatore ausiliario)"
            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Unità_canalizzabili
                Return "Unità canalizzabili (unità pensili o a basamento - Roof top)"
            Case Else
                Return Me.AltroCategorieTerminali
        End Select
    End Function

    ''' <summary>
    ''' Index 3 is the free-text choice and prints AltroSistemaControllo. Indices outside 0 to 3
    ''' return Nothing.
    ''' </summary>
    Function Stampa_Regolazione_SistemaControllo() As String
        On Error Resume Next
        Select Case Me.cmbSistemaControllo
            Case 0
                Return "Regolazione centralizzata"
            Case 1
                Return "Controllori zona"
            Case 2
                Return "Controllo singolo ambiente"
            Case 3
                Return Me.AltroSistemaControllo
        End Select
    End Function
    ''' <summary>
    ''' The meaning of cmbTipologia depends on cmbSistemaControllo. Centralised control (0) offers
    ''' on-off or modulating, while zone or single-room control (1, 2) adds a second modulating
    ''' band. Example: system 1 with type 2 prints the 1 °C band, while system 0 with type 2 has no
    ''' case and returns Nothing. Index 3 prints "-".
    ''' </summary>
    Function Stampa_Regolazione_Tipo() As String
        On Error Resume Next
        Select Case Me.cmbSistemaControllo
            Case 0
                Select Case Me.cmbTipologia
                    Case 0
                        Return "Regolazione ON-OFF"
                    Case 1
                        Return "Regolazione modulante"
                End Select
            Case 1, 2
                Select Case Me.cmbTipologia
                    Case 0
                        Return "Regolazione ON-OFF"
                    Case 1
                        Return "Regolazione modulante (banda 2 °C)"
                    Case 2
                        Return "Regolazione modulante (banda 1 °C)"
                End Select
            Case 3
                Return "-"
        End Select
    End Function
#End Region

End Class
