' The plant wizard's generator (ArchiviUI's own; 024 holds the heat-pump project's copy as ProgettoPDC.clWizardImpianti_Generatore, same file format)
<Serializable()> _
Public Class clWizardImpianti_Generatore
    Implements ICloneable
    Implements Xml.Serialization.IXmlSerializable

    Public sservita As Single

    Public diretto As Boolean
    Public immagine As String
    Public Nome As String


    Public Text As String
    Public GUID As String
    Public Tipo As clWizardImpianti_Generatori.E_GENERATORI
    Public Sistema As E_SISTEMA_GENERAZIONE

    Enum E_SISTEMA_GENERAZIONE
        PDCAcqua
        PDCAria
        CaldaiaAcqua
        CaldaiaAria
        Camino
        Termoconvettore
        RadiatoreElettrico
        solareTermico
        solareFotovoltaico
    End Enum

    Public Descrizione As String
    Public idArchivio As Integer
    Public Terminali As clWizardImpianti_TerminaliDiGeneratore
    Public Connessioni As clWizardImpianti_Connessioni
    Public tipoTerminali As E_TERMINALI
    Public Servizi As E_SERVIZI
    Public Potenza As Single
    Public PotenzaFreddo As Single
    Public EERsingolo As Single
    Public COPsingolo As Single
    Public CopGue(,) As Double
    Public PTU(,) As Double
    Public TFredda As List(Of Double)
    Public TCalda As List(Of Double)
    Public PotenzaAssorbita As Single
    Public Batteria As Boolean
    Public numero As Integer
    Public funzionamento As E_FUNZIONAMENTO
    Public tipoimpianto As E_TIPO_IMPIANTO
    Public connessione As E_CONNESSIONE
    Public tipofotovoltaico As E_IMPIANTO_FOTOVOLTAICO
    Public termostatiche As Boolean
    Public numTerminali As Integer
    Public installazione As E_INSTALLAZIONE
    Public wpompe As Single
    Public ricircolo As Boolean
    Public wricircolo As Single
    Public ripartito As Boolean
    Public volServito As Single
    Public Tf As Single
    Public Tr As Single
    Public Reversibile As Boolean
    Public kboll As Single
    Public volAccumulo As Single
    Public nomefile As String
    Public ventilazione As Integer
    Public welutaripresa As Single
    Public welutamandata As Single
    Public UTA As Boolean
    Public ventilazioneTuttaria As E_VENTILAZIONE_TUTTARIA
    Public waux As Single
    Public idAccumulo As Integer
    Public Azimuth As Single
    Public Inclinazione As Single
    Public CentraleSolareTermico As String
    Public areaPannello As Single
    Public nomepannello As String
    Public kpv As Single
    Public idBackup As Integer
    Public Antilegionella As Integer
    Public MantieneTerminali As Integer
    Public puntaACS As Integer
    Public matSerpentina As Integer
    Public Vacc As Single
    Public s As Single
    Public Pacs As Single

    Public Enum E_VENTILAZIONE_TUTTARIA
        DOPPIOFLUSSOCON
        DOPPIOFLUSSOSENZA
        SINGOLOFLUSSO
    End Enum

    ''' <summary>The generator kinds the plant builds, numbered as clWizardImpianti_Generatori.E_GENERATORI (Tipo is compared with them as a number).</summary>
    Public Enum E_TIPO_GENERATORE
        Caldaia_CondensaTradievlarixAcquaTubi = 1
        TERMOCAMINO = 2
        IndeterminatoElettrico = 3
        Caldaia_CondensaACondensazione = 4
        CaldaiaAlimentataABiomasssaTradievlarix = 5
        Caldaia_CondensaABiomasssa = 6
        PDCMonoblocco = 7
        ChillerReversibile = 7
        HeatLogic = 10
        Teleriscaldamento = 12
        PDC_SOLO_C = 13
        Cogeneratore = 19
        Micro_cogeneratore = 19
    End Enum

    Public Enum E_TIPO_IMPIANTO
        centralizzato
        termoautonomo
    End Enum

    Public Enum E_CONNESSIONE
        TUTTE_UI
        UNASOLA_UI_ZONA
        SELEZIONE_ZONE
        CENTRALE_IDENTICA
    End Enum

    Public Enum E_FUNZIONAMENTO
        SINGOLO
        CASCATA
        PARALLELO
    End Enum

    Public Enum E_IMPIANTO_FOTOVOLTAICO
        E_GRID
        E_STORAGE
        E_STANDALONE
    End Enum

    Public Enum E_SERVIZI
        H
        W
        HW
        C
        HC
        HCW
        ' the names the wizard's pages and the generator tile use for the same services
        Riscaldamento = H
        Risc = H
        ACS = W
        ACS_Riscaldamento = HW
        Risc_ACS = HW
        Raffrescamento = C
        Risc_Raff = HC
        Risc_ACS_Raff = HCW
    End Enum

    Public Enum E_TERMINALI
        RADIATORI
        PANNELLIRADIANTI
        VENTILCONVETTORIOFANCOIL
        PANNELLIRADIANTIERADIATORI
        VENTILCONVETTORIERADIATORI

    End Enum

    Public Function getTemperaturaFluido() As Single
        If Sistema <> E_SISTEMA_GENERAZIONE.PDCAcqua Then
            Return 20.0#
        End If
        If tipoTerminali = E_TERMINALI.PANNELLIRADIANTI OrElse _
                   tipoTerminali = E_TERMINALI.PANNELLIRADIANTIERADIATORI Then
            Return 35.0#
        Else
            Return 55.0#
        End If
    End Function
    Public Function servoIlLocale(ByVal guidloc As String) As Boolean


        If connessione = E_CONNESSIONE.TUTTE_UI Then Return True

        For Each c As clWizardImpianti_Connessione In Connessioni
            If c.guidZona = guidloc Then Return True

        Next
        Return False
    End Function


    Public Enum E_INSTALLAZIONE
        INTERNO
        ESTERNO
        CENTRALE
    End Enum

    Public Sub New()
        GUID = System.Guid.NewGuid.ToString
        Tipo = clWizardImpianti_Generatori.E_GENERATORI.Nullo
        Nome = "Nuovo generatore"
        Terminali = New clWizardImpianti_TerminaliDiGeneratore
        Connessioni = New clWizardImpianti_Connessioni
        idArchivio = 0
        Servizi = E_SERVIZI.H
        numero = 1
        installazione = E_INSTALLAZIONE.ESTERNO
        funzionamento = E_FUNZIONAMENTO.SINGOLO
        numTerminali = 1
        Sistema = E_SISTEMA_GENERAZIONE.PDCAcqua
        idAccumulo = -1 'ac virtuale

        CombustibileVirtuale = "Metano"
        PCIVecchioCombustibile = 9.45

        puntaACS = 7

    End Sub
    Public Sub New(ByVal _tipo As clWizardImpianti_Generatori.E_GENERATORI)
        ' MyClass.New runs the defaults first, so each Case overrides only what differs from them.
        MyClass.New()
        Tipo = _tipo
        Select Case Tipo
            Case clWizardImpianti_Generatori.E_GENERATORI.Caldaia
                Nome = "Caldaia"
            Case clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa
                Nome = "Camino"
            Case clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico
                Nome = "Termoconvettore"
            Case clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas
                Nome = "Termoconvettore a gas"
            Case clWizardImpianti_Generatori.E_GENERATORI.Biomassa
                Nome = "Biomassa"
            Case clWizardImpianti_Generatori.E_GENERATORI.AriaCalda
                Nome = "Generatore ad aria calda"
            Case clWizardImpianti_Generatori.E_GENERATORI.PDC
                Nome = "PDC"
            Case clWizardImpianti_Generatori.E_GENERATORI.Split
                Nome = "Nuovo split"
                Servizi = E_SERVIZI.HC
            Case clWizardImpianti_Generatori.E_GENERATORI.Ibrido
                Nome = "Ibrido"
            Case clWizardImpianti_Generatori.E_GENERATORI.Geotermia
                Nome = "PDC geotermica"
            Case clWizardImpianti_Generatori.E_GENERATORI.VRFVRV
                Nome = "Nuovo VRF"
                Servizi = E_SERVIZI.HC
            Case clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento
                Nome = "Teleriscaldamento"
            Case clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo
                Nome = "Nuova macchina frigo"
                Servizi = E_SERVIZI.C
            Case clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio
                Nome = "Scalda acqua a gas"
            Case clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico
                Nome = "Boiler"
            Case clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC
                Nome = "Scalda acqua a PDC"
            Case clWizardImpianti_Generatori.E_GENERATORI.Tuttaria
                Nome = "Impianto a tutt'aria"
            Case clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria
                Nome = "Impianto ad aria primaria"
            Case clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione
                Nome = "Microcogenerazione"
            Case clWizardImpianti_Generatori.E_GENERATORI.SolareTermico
                Nome = "Solare termico"
                idArchivio = -1
                Inclinazione = 30
            Case clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico
                Nome = "Solare fotovoltaico"
                idArchivio = -1
                Potenza = 3.0 ' kW
                Inclinazione = 30

        End Select
        ' Every name ends in " 1", and both lists start with one "-" placeholder, so Terminali and
        ' Connessioni are never empty after this constructor.
        Nome &= " 1"
        Terminali.Add(New clWizardImpianti_TerminaleDiGeneratore("-"))
        Connessioni.Add(New clWizardImpianti_Connessione("-"))
    End Sub

    Public COPmedio As Single
    Public EERmedio As Single
    Public CostoIntervento As Single
    Public ConsumoVirtuale As Single
    Public CO2CombustibileVirtuale As Single
    Public CombustibileVirtuale As String
    Public PCIVecchioCombustibile As Single
    Public fattoreco2CombustibileVirtuale As Single



    Public Consumo As Single
    Public Carico As New Dictionary(Of String, Single)
    Public CaricoC As New Dictionary(Of String, Single)


    Public CO2Combustibile As Single
    Public Combustibile As String
    Public PCI As Single
    Public fattoreco2Combustibile As Single
    Public RendimentoTerminali As Single
    Public qhnd(11) As Single
    Public qwnd(11) As Single
    Public qcnd(11) As Single

    Public QhndDisAvanzo(11) As Single
    Public PhDisAvanzo(11) As Single


    Public QwndDisAvanzo(11) As Single
    Public PwDisAvanzo(11) As Single

    Public EnergiaElettricaAux As Single
    Public RendimentoDistribuzione As Single
    Public RendimentoGenerazione As Single
    Public RendimentoGenerazioneFreddo As Single
    Public RendimentoComplessivo As Single
    Public fattoreco2EnergiaElettrica As Single
    Public Co2EnergiaElettricaAux As Single
    Public Alberi As Single

    Public EnEl_H(11) As Single

    Public EnEl_W(11) As Single

    Public EnEl_C(11) As Single

    Public qpdc As Single
    Public Snecessaria As Single
    Public qTerm As Single
    Public wel As Single
    Public Sdisponibile As Single

    Public qter As Single


    Public potInstH As New Dictionary(Of String, Single)
    Public potInstC As New Dictionary(Of String, Single)
    Public potInstW As New Dictionary(Of String, Single)
    Public potDispH2 As New Dictionary(Of String, Single)
    Public potDispH As New Dictionary(Of String, Single)
    Public potDispC As New Dictionary(Of String, Single)
    Public potDispW As New Dictionary(Of String, Single)
    Public poth As Single
    Public potw As Single
    Public potc As Single
    Public CorreggiCOP As Single

    Public ReadOnly Property Title() As String
        Get
            Return String.Format("{0} [{1}]", Nome, Servizi.ToString)
        End Get
    End Property
    Public ReadOnly Property ServeW As Boolean
        Get
            Return Servizi = E_SERVIZI.HCW OrElse Servizi = E_SERVIZI.W OrElse Servizi = E_SERVIZI.HW
        End Get
    End Property
    Public ReadOnly Property ServeC As Boolean
        Get
            Return Servizi = E_SERVIZI.HCW OrElse Servizi = E_SERVIZI.C OrElse Servizi = E_SERVIZI.HC
        End Get
    End Property
    Public ReadOnly Property ServeH As Boolean
        Get
            Return Servizi = E_SERVIZI.HCW OrElse Servizi = E_SERVIZI.H OrElse Servizi = E_SERVIZI.HW OrElse Servizi = E_SERVIZI.HC
        End Get
    End Property
#Region "serializzazione"

    Function Clone() As Object Implements System.ICloneable.Clone
        Dim strm As New IO.MemoryStream
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        bf.Serialize(strm, Me)
        strm.Seek(0, IO.SeekOrigin.Begin)
        Dim temp As clWizardImpianti_Generatore = bf.Deserialize(strm)
        strm.Close()
        Return temp
    End Function

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function


    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Positions the reader on the first node when nothing has been read yet.
        If reader.Name = "" Then reader.Read()
        If reader.Name = "G" Then
            reader.ReadStartElement("G")
            Nome = reader.ReadElementString("Nome")
            If reader.Name = "img" Then
                immagine = reader.ReadElementString("img")

            Else ' per compatibilita diff file terminali
                immagine = ""
            End If
            Text = reader.ReadElementString("Text")
            GUID = reader.ReadElementString("GUID")
            Tipo = [Enum].Parse(GetType(clWizardImpianti_Generatori.E_GENERATORI), reader.ReadElementString("Tipo"))
            Descrizione = reader.ReadElementString("Descrizione")
            idArchivio = Integer.Parse(reader.ReadElementString("idArchivio"))
            ' Enum fields other than Tipo are stored as their numbers, so reordering enum members
            ' changes the meaning of saved files. Tipo is stored by name, so renaming its members
            ' does.
            tipoTerminali = reader.ReadElementString
            Servizi = reader.ReadElementString
            ' Val always reads "." as the decimal separator, matching Str in WriteXml, so saved
            ' files do not depend on regional settings.
            Potenza = Val(reader.ReadElementString)
            PotenzaFreddo = Val(reader.ReadElementString)
            COPsingolo = Val(reader.ReadElementString)
            EERsingolo = Val(reader.ReadElementString)
            PotenzaAssorbita = Val(reader.ReadElementString)
            ' Booleans are written as True or False and converted back from that text.
            Batteria = reader.ReadElementString
            numero = reader.ReadElementString
            funzionamento = reader.ReadElementString
            connessione = reader.ReadElementString
            tipofotovoltaico = reader.ReadElementString
            termostatiche = reader.ReadElementString
            numTerminali = reader.ReadElementString
            installazione = reader.ReadElementString
            wpompe = Val(reader.ReadElementString)
            ricircolo = reader.ReadElementString
            wricircolo = Val(reader.ReadElementString)
            ripartito = reader.ReadElementString

            volServito = Val(reader.ReadElementString)
            Tf = Val(reader.ReadElementString)

            Tr = Val(reader.ReadElementString)
            Reversibile = reader.ReadElementString
            ventilazione = reader.ReadElementString
            welutaripresa = Val(reader.ReadElementString)
            welutamandata = Val(reader.ReadElementString)
            waux = Val(reader.ReadElementString)
            ventilazioneTuttaria = reader.ReadElementString
            UTA = reader.ReadElementString
            Sistema = reader.ReadElementString
            diretto = reader.ReadElementString
            idAccumulo = reader.ReadElementString

            Azimuth = Val(reader.ReadElementString)
            Inclinazione = Val(reader.ReadElementString)
            CentraleSolareTermico = reader.ReadElementString
            kboll = Val(reader.ReadElementString)
            volAccumulo = Val(reader.ReadElementString)
            areaPannello = Val(reader.ReadElementString)
            nomepannello = reader.ReadElementString
            kpv = Val(reader.ReadElementString)


            If reader.Name = "terminali" Then

                reader.ReadStartElement("terminali")
                Terminali = New clWizardImpianti_TerminaliDiGeneratore
                Terminali.ReadXml(reader)
                ' The end tag is consumed only when the child reader stopped on it.
                If reader.Name = "terminali" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
            If reader.Name = "connessioni" Then
                reader.ReadStartElement("connessioni")
                Connessioni = New clWizardImpianti_Connessioni
                Connessioni.ReadXml(reader)
                If reader.Name = "connessioni" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
            tipoimpianto = reader.ReadElementString

            idBackup = reader.ReadElementString
            MantieneTerminali = reader.ReadElementString
            Antilegionella = reader.ReadElementString
            If reader.Name = "s1" Then
                CostoIntervento = Val(reader.ReadElementString)
            Else
                CostoIntervento = 0.0#
            End If

            If reader.Name = "nf" Then
                nomefile = reader.ReadElementString
            Else
                nomefile = ""
            End If
            If reader.Name = "a1" Then
                puntaACS = reader.ReadElementString
            Else
                puntaACS = 7
            End If
            If reader.Name = "a2" Then
                matSerpentina = reader.ReadElementString
            Else
                matSerpentina = 0
            End If

            reader.ReadEndElement()

        End If

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        writer.WriteStartElement("G")
        writer.WriteElementString("Nome", Nome)
        ' img is left out when empty; ReadXml sets it to "" when absent.
        If immagine <> "" Then
            writer.WriteElementString("img", immagine)
        End If

        writer.WriteElementString("Text", Text)
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("Tipo", Tipo.ToString)

        writer.WriteElementString("Descrizione", Descrizione)
        writer.WriteElementString("idArchivio", idArchivio.ToString)
        writer.WriteElementString("tipoTerminali", tipoTerminali)
        writer.WriteElementString("Servizi", Servizi)
        writer.WriteElementString("Potenza", Str(Potenza))
        writer.WriteElementString("Potenzaf", Str(PotenzaFreddo))
        writer.WriteElementString("SCOP", Str(COPsingolo))
        writer.WriteElementString("SEER", Str(EERsingolo))
        writer.WriteElementString("PotenzaAss", Str(PotenzaAssorbita))
        writer.WriteElementString("Batteria", Batteria)
        writer.WriteElementString("numero", numero)
        writer.WriteElementString("funzionamento", funzionamento)
        writer.WriteElementString("connessione", connessione)
        writer.WriteElementString("tipofotovoltaico", tipofotovoltaico)
        writer.WriteElementString("termostatiche", termostatiche)
        writer.WriteElementString("numTerminali", numTerminali)
        writer.WriteElementString("installazione", installazione)
        writer.WriteElementString("wpompe", Str(wpompe))
        writer.WriteElementString("ricircolo", ricircolo)
        writer.WriteElementString("wricircolo", Str(wricircolo))
        writer.WriteElementString("ripartito", ripartito)

        writer.WriteElementString("volServito", Str(volServito))
        writer.WriteElementString("Tf", Str(Tf))

        writer.WriteElementString("Tr", Str(Tr))
        writer.WriteElementString("Reversibile", Reversibile)
        writer.WriteElementString("ventilazione", ventilazione)
        writer.WriteElementString("welutaripresa", Str(welutaripresa))
        writer.WriteElementString("welutamandata", Str(welutamandata))
        writer.WriteElementString("assorbimentoelettrico", Str(waux))
        writer.WriteElementString("ventilazioneAria", ventilazioneTuttaria)
        writer.WriteElementString("UTA", UTA)
        writer.WriteElementString("Sistema", Sistema)
        writer.WriteElementString("diretto", diretto)
        writer.WriteElementString("idac", idAccumulo.ToString)

        writer.WriteElementString("az", Str(Azimuth))
        writer.WriteElementString("inc", Str(Inclinazione))
        writer.WriteElementString("csrt", CentraleSolareTermico)
        writer.WriteElementString("kb", Str(kboll))
        writer.WriteElementString("va", Str(volAccumulo))
        writer.WriteElementString("ap", Str(areaPannello))
        writer.WriteElementString("np", nomepannello)
        writer.WriteElementString("kpv", Str(kpv))

        writer.WriteStartElement("terminali")
        Terminali.WriteXml(writer)

        writer.WriteEndElement()
        writer.WriteStartElement("connessioni")
        Connessioni.WriteXml(writer)
        writer.WriteEndElement()
        ' tipoimpianto is written as its number, like the other enums except Tipo.
        writer.WriteElementString("tt", CInt(tipoimpianto).ToString)
        writer.WriteElementString("b", idBackup.ToString)
        writer.WriteElementString("man", MantieneTerminali.ToString)
        writer.WriteElementString("ant", Antilegionella.ToString)
        writer.WriteElementString("s1", Str(CostoIntervento))
        writer.WriteElementString("nf", nomefile)

        writer.WriteElementString("a1", puntaACS)
        writer.WriteElementString("a2", matSerpentina)

        writer.WriteEndElement()
    End Sub

#End Region
End Class
