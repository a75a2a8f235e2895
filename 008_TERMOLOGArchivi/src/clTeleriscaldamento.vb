' Computes the monthly energy balance of a heating substation: envelope losses, the recoverable
' part of those losses, and the energy that must enter the substation. It also saves and reloads
' the substation's settings as XML, and defines a list of per-generator result records that read
' and write themselves as XML. Before each Calcola the caller sets mese, Durata, ThetaMese and
' Qss_out. Calcola then fills the slot for that month in each monthly array, so calling it once
' per month fills the whole year. WriteXml and ReadXml must keep the same element order, because
' reading tests each expected element name in turn.
Imports System.Xml
Imports System.Xml.Serialization

<Serializable()> Public Class clTeleriscaldamento
    Inherits clGeneratoreBase_XML

    ''' <summary>
    ''' Optional trace output: when it is Nothing, every calculation step skips its log line.
    ''' </summary>
    Public Property swrScrivi As IO.StreamWriter

    Public Property boolUNITS11300_4_2012 As Boolean = True
    ''' <summary>
    ''' Twelve slots, indexed by CInt(mese); Calcola logs MonthName(CInt(mese) + 1), so index 0 is
    ''' the first month.
    ''' </summary>
    Public Durata(11) As Double
    Public ThetaMese(11) As Double
    Public Property Thetass_w_AVG As Double = 70.0#
    Public Property Theta_a_ss As Double = 15.0#
    Public Enum E_UbicazioneSottostazione
        InCentraleTermica
        InAmbienteRiscaldato
        Esterno
        Utente
    End Enum
    Public Property UbicazioneSottostazione As E_UbicazioneSottostazione

    Public Enum E_TipoRete
        Utente
        BassaTemperatura
        AcquaSurriscaldata
    End Enum
    Public Property tiporete As E_TipoRete
    Public Property Kss As Double = 0.0#

    Public Property mese As C_Bin.E_Mese
    Public Property fiss As Double = 0.0#
    Public Property chknonConoscoFattorePerdita As Boolean = False
    Public Property PLss_env As Double ' %
    ''' <summary>
    ''' Loss percentage actually used for the current month; CalcolaFi_I_ss_env overwrites it on
    ''' each call when chknonConoscoFattorePerdita is set.
    ''' </summary>
    Public Property PLss_envMESE As Double ' %
    '-------------------------UNI 11300:4 MAGGIO 2012
    Public Property boolCertificazioneAttaComprovare As Boolean = False
    Public Property NProtocollo As String = ""
    Public Property Kss_env As Double = 0.3

    ''' <summary>
    ''' Monthly results written by Calcola, one slot per month; Qss_out is the input the caller must
    ''' fill.
    ''' </summary>
    Public Qss_out(11) As Double ' kWh
    Public Fi_I_ss_env(11) As Double ' W
    Public Fi_ss_rhl(11) As Double ' W
    Public Q_I_ss_env(11) As Double '  MJ
    Public Q_ss_rhl(11) As Double '  MJ
    Public Q_ss_in(11) As Double  ' kWh

    Public Sub New(_foldertemp As String, _GUID_appartenenza As String, Optional _ServizioServito As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        MyBase.New(_foldertemp, _GUID_appartenenza, _ServizioServito)
        On Error Resume Next
        NomeGeneratore = "Teleriscaldamento"
        categoria = E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
    End Sub
    ''' <summary>
    ''' Returns the envelope loss power in W for the current month; Calcola stores it in Fi_I_ss_env
    ''' before the other steps read it.
    ''' </summary>
    Public Function CalcolaFi_I_ss_env() As Double
        On Error Resume Next
        ' With the flag set, the loss comes from the nominal power Pn() (fiss) and a percentage;
        ' otherwise it comes from the coefficient Kss times a temperature difference.
        If chknonConoscoFattorePerdita = True Then
            If swrScrivi IsNot Nothing Then
                swrScrivi.WriteLine("fiss:" & Pn())
            End If
            If UbicazioneSottostazione = E_UbicazioneSottostazione.Esterno Then
                PLss_envMESE = PLss_env
                ' Worked example: fiss = 100 gives log10 = 2 and 2.24 - 1.14 = 1.10; divided by 65
                ' that is about 0.0169, and times (70 - 5) it gives 1.10 %.
                PLss_envMESE = (2.24 - 0.57 * Math.Log10(Pn())) / (85.0# - 20.0#) * (Thetass_w_AVG - ThetaMese(CInt(mese)))
                If swrScrivi IsNot Nothing Then
                    swrScrivi.WriteLine("PLss_env = (2.24 - 0.57 * Math.Log10(fiss)) / (85 - 20) * (Thetass_w_AVG - ThetaMese(mese))" & PLss_envMESE)
                End If
            Else
                PLss_envMESE = PLss_env
                If swrScrivi IsNot Nothing Then
                    swrScrivi.WriteLine("PLss_env = PLss_env" & PLss_envMESE)
                End If
            End If
            ' The percentage is turned into a fraction, and the factor 1000 is applied; with the
            ' example above, 100 * 0.011 * 1000 = 1100 W.
            CalcolaFi_I_ss_env = Pn() * (PLss_envMESE / 100) * 1000
            If swrScrivi IsNot Nothing Then
                swrScrivi.WriteLine("Fi_I_ss_env = fiss * (PLss_env / 100) * 1000 [W]:" & CalcolaFi_I_ss_env)
            End If
        Else
            If swrScrivi IsNot Nothing Then
                swrScrivi.WriteLine("Kss:" & Kss)
            End If
            ' An outdoor substation uses the month's temperature, so the loss changes by month;
            ' every other location uses the fixed Theta_a_ss.
            If UbicazioneSottostazione = E_UbicazioneSottostazione.Esterno Then
                CalcolaFi_I_ss_env = Kss * (Thetass_w_AVG - ThetaMese(CInt(mese)))
                If swrScrivi IsNot Nothing Then
                    swrScrivi.WriteLine("Fi_I_ss_env = Kss * (Thetass_w_AVG - ThetaMese(mese)) [W]:" & CalcolaFi_I_ss_env)
                End If
            Else
                ' Example: Kss = 2 with the defaults 70 and 15 gives 2 * 55 = 110 W.
                CalcolaFi_I_ss_env = Kss * (Thetass_w_AVG - Theta_a_ss)
                If swrScrivi IsNot Nothing Then
                    swrScrivi.WriteLine("Fi_I_ss_env = Kss * (Thetass_w_AVG - Theta_a_ss) [W]:" & CalcolaFi_I_ss_env)
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Reads the stored Fi_I_ss_env slot rather than recomputing it, so it only gives a current
    ''' value after Calcola has written that slot; with the default Kss_env = 0.3, 1100 W gives 770
    ''' W.
    ''' </summary>
    Public Function CalcolaFi_ss_rhl() As Double
        On Error Resume Next
        CalcolaFi_ss_rhl = (1 - Kss_env) * Fi_I_ss_env(CInt(mese))
        If swrScrivi IsNot Nothing Then
            swrScrivi.WriteLine("Fi_ss_rhl = (1 - Kss_env) * Fi_I_ss_env(mese) [W]:" & CalcolaFi_ss_rhl)
        End If
    End Function
    ''' <summary>
    ''' Multiplies the stored monthly loss power by the month's Durata; the result is logged and
    ''' later treated as MJ.
    ''' </summary>
    Public Function CalcolaQ_I_ss_env() As Double
        On Error Resume Next
        CalcolaQ_I_ss_env = Fi_I_ss_env(CInt(mese)) * Durata(CInt(mese))
        If swrScrivi IsNot Nothing Then
            swrScrivi.WriteLine("Q_I_ss_env  = Fi_I_ss_env(mese) * Durata(mese) [MJ]:" & CalcolaQ_I_ss_env)
        End If
    End Function
    Public Function CalcolaQ_ss_rhl() As Double
        On Error Resume Next
        CalcolaQ_ss_rhl = Fi_ss_rhl(CInt(mese)) * Durata(CInt(mese))
        If swrScrivi IsNot Nothing Then
            swrScrivi.WriteLine("Q_ss_rhl = Fi_ss_rhl * Durata(mese) [MJ]:" & CalcolaQ_ss_rhl)
        End If
    End Function
    ''' <summary>
    ''' The order of steps matters: each Calcola* function reads array slots that the step before it
    ''' has just written for the same month.
    ''' </summary>
    Public Sub Calcola()
        On Error Resume Next
        If swrScrivi IsNot Nothing Then
            swrScrivi.WriteLine("Mese: " & MonthName(CInt(mese) + 1, False))
        End If
        If boolUNITS11300_4_2012 = True Then
            Fi_I_ss_env(CInt(mese)) = CalcolaFi_I_ss_env()
            Fi_ss_rhl(CInt(mese)) = CalcolaFi_ss_rhl()
            Q_I_ss_env(CInt(mese)) = CalcolaQ_I_ss_env()
            Q_ss_rhl(CInt(mese)) = CalcolaQ_ss_rhl()
            ' Dividing by 3.6 turns MJ into kWh (1 kWh = 3.6 MJ). Example: Qss_out = 500,
            ' Q_I_ss_env = 36 and Q_ss_rhl = 25.2 give 500 + 10 - 7 = 503 kWh.
            Q_ss_in(CInt(mese)) = Qss_out(CInt(mese)) + (Q_I_ss_env(CInt(mese)) / 3.6) -
                                    (Q_ss_rhl(CInt(mese)) / 3.6)   ' UNI 11300 agosto 2008
            If swrScrivi IsNot Nothing Then
                swrScrivi.WriteLine("Fi_I_ss_env [W]:" & Fi_I_ss_env(CInt(mese)))
                swrScrivi.WriteLine("Fi_ss_rhl [W]:" & Fi_ss_rhl(CInt(mese)))
                swrScrivi.WriteLine("Q_I_ss_env [MJ]:" & Q_I_ss_env(CInt(mese)))
                swrScrivi.WriteLine("Q_ss_rhl [MJ]:" & Q_ss_rhl(CInt(mese)))
                swrScrivi.WriteLine("Q_ss_in [kWh] = Qss_out + (Q_I_ss_env / 3.6) - (Q_ss_rhl / 3.6):" & Q_ss_in(CInt(mese)))
            End If
        Else ' Versione senza rendimenti
            ' With boolUNITS11300_4_2012 off, no losses are computed and the input energy equals
            ' the output.
            Q_ss_in(CInt(mese)) = Qss_out(CInt(mese))
            If swrScrivi IsNot Nothing Then
                swrScrivi.WriteLine("Q_ss_in [kWh] = Qss_out: " & Q_ss_in(CInt(mese)))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the base class data first and then this class's fields, in the exact order ReadXml
    ''' expects.
    ''' </summary>
    Public Overloads Sub WriteXml(ByVal writer As Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartDocument()
        writer.WriteStartElement("Teleriscaldamento")
        MyBase.WriteXml(writer)
        writer.WriteElementString("NomeGeneratore", NomeGeneratore)
        writer.WriteElementString("Combustibile", Combustibile)
        ' Zero numbers, False flags and empty strings are not written, so on reload ReadXml finds
        ' no element and leaves those fields at their current values. Str always uses a period as
        ' the decimal sign, which matches how Val parses it back.
        If Kss <> 0 Then writer.WriteElementString("Kss", Str(Kss))
        If fiss <> 0 Then writer.WriteElementString("_fiss", Str(fiss))
        If Thetass_w_AVG <> 0 Then writer.WriteElementString("Thetass_w_AVG", Str(Thetass_w_AVG))
        If Theta_a_ss <> 0 Then writer.WriteElementString("Theta_a_ss", Str(Theta_a_ss))
        ' Enums are stored as their number through Str, and ReadXml rebuilds them with Val, CInt
        ' and CType.
        writer.WriteElementString("_UbicazioneSottostazione", Str(UbicazioneSottostazione))
        writer.WriteElementString("_tiporete", Str(tiporete))
        If Kss_env <> 0 Then writer.WriteElementString("Kss_env", Str(Kss_env))
        If chknonConoscoFattorePerdita = True Then writer.WriteElementString("chknonConoscoFattorePerdita", chknonConoscoFattorePerdita)
        If PLss_env <> 0 Then writer.WriteElementString("PLss_env", Str(PLss_env))
        writer.WriteElementString("GUID_XML", GUID_XML)
        If boolUNITS11300_4_2012 = True Then writer.WriteElementString("boolUNITS11300_4_2012", boolUNITS11300_4_2012)
        If boolCertificazioneAttaComprovare = True Then writer.WriteElementString("boolCertificazioneAttaComprovare", boolCertificazioneAttaComprovare)
        If NProtocollo <> "" Then writer.WriteElementString("NProtocollo", NProtocollo)

        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Loads the settings from the file named by NomeFileXMLGeneratore; if the file does not exist
    ''' it returns and changes nothing.
    ''' </summary>
    Public Overrides Sub CaricaDaXML(GUID_XML As String, GUID_Appartenenza As String)
        On Error Resume Next
        Dim FileGeneratore As String
        FileGeneratore = NomeFileXMLGeneratore(folderTemp, GUID_XML)
        Dim fi As New IO.FileInfo(FileGeneratore)
        If fi.Exists = False Then
            Exit Sub
        End If

        Dim swrLeggi As New IO.StreamReader(FileGeneratore)
        Dim srdLeggi As New XmlTextReader(swrLeggi)
        ' Stops the reader from fetching external resources named in the document.
        srdLeggi.XmlResolver = Nothing
        ReadXml(srdLeggi)
        srdLeggi.Close()
        swrLeggi.Close()

        ' The GUIDs passed in replace any GUID_XML read from the file.
        Me.GUID_XML = GUID_XML
        Me.GUID_appartenenza = GUID_Appartenenza
    End Sub

    ''' <summary>
    ''' Calls the base save first, then writes this object's XML to the generator file, which the
    ''' new StreamWriter overwrites.
    ''' </summary>
    Public Overrides Sub SalvaXML(GUID_XML As String)
        On Error Resume Next
        MyBase.SalvaXML(GUID_XML)
        Dim FileGeneratore As String
        FileGeneratore = NomeFileXMLGeneratore(folderTemp, GUID_XML)

        ' This local shadows the swrScrivi trace property, which this method leaves unchanged.
        Dim swrScrivi As New IO.StreamWriter(FileGeneratore)
        Dim xdwSCRITTURA As New XmlTextWriter(swrScrivi)

        WriteXml(xdwSCRITTURA)
        xdwSCRITTURA.Close()
        swrScrivi.Close()

    End Sub

    ''' <summary>
    ''' Reads in the same order as WriteXml. Each optional element is read only if the reader is on
    ''' it right now, so an element missing from the file leaves the field unchanged.
    ''' </summary>
    Public Overloads Sub ReadXml(ByVal reader As Xml.XmlReader)
        On Error Resume Next
        reader.ReadStartElement("Teleriscaldamento")
        MyBase.ReadXml(reader)
        If reader.Name = "NomeGeneratore" Then NomeGeneratore = reader.ReadElementString("NomeGeneratore")
        If reader.Name = "Combustibile" Then Combustibile = reader.ReadElementString("Combustibile")
        ' A file with no Combustibile, or an empty one, gets this fixed text instead.
        If Combustibile = "" Then Combustibile = "Combustibile per Teleriscaldamento"

        If reader.Name = "Kss" Then Kss = Val(reader.ReadElementString("Kss"))
        If reader.Name = "_fiss" Then fiss = Val(reader.ReadElementString("_fiss"))
        If reader.Name = "Thetass_w_AVG" Then Thetass_w_AVG = Val(reader.ReadElementString("Thetass_w_AVG"))
        If reader.Name = "Theta_a_ss" Then Theta_a_ss = Val(reader.ReadElementString("Theta_a_ss"))
        ' Val returns 0 for text it cannot parse, so that case maps to the enum's first member.
        If reader.Name = "_UbicazioneSottostazione" Then UbicazioneSottostazione = CType(CInt(Val(reader.ReadElementString("_UbicazioneSottostazione"))), E_UbicazioneSottostazione)
        If reader.Name = "_tiporete" Then tiporete = CType(CInt(Val(reader.ReadElementString("_tiporete"))), E_TipoRete)
        If reader.Name = "Kss_env" Then Kss_env = Val(reader.ReadElementString("Kss_env"))

        If reader.Name = "chknonConoscoFattorePerdita" Then chknonConoscoFattorePerdita = CBool(reader.ReadElementString("chknonConoscoFattorePerdita"))
        If reader.Name = "PLss_env" Then PLss_env = Val(reader.ReadElementString("PLss_env"))


        ' These elements are read and thrown away so that the reader moves on to GUID_XML.
        If reader.Name = "Aux_FluidoTermovettoreAria" Then
            reader.ReadElementString()
        End If
        If reader.Name = "Aux_Tipo" Then
            reader.ReadElementString()
        End If
        If reader.Name = "Aux_Tempo" Then
            reader.ReadElementString()
        End If
        If reader.Name = "Aux_Wauxd" Then
            reader.ReadElementString()
        End If
        If reader.Name = "Descrizione" Then
            reader.ReadElementString("Descrizione")
        End If

        If reader.Name = "GUID_XML" Then GUID_XML = reader.ReadElementString("GUID_XML")

        If reader.Name = "boolUNITS11300_4_2012" Then boolUNITS11300_4_2012 = CBool(reader.ReadElementString("boolUNITS11300_4_2012"))
        If reader.Name = "boolCertificazioneAttaComprovare" Then boolCertificazioneAttaComprovare = CBool(reader.ReadElementString("boolCertificazioneAttaComprovare"))
        If reader.Name = "NProtocollo" Then NProtocollo = reader.ReadElementString("NProtocollo")
        reader.ReadEndElement()
    End Sub

    Public Overrides Function stringaTipoGeneratore() As String
        On Error Resume Next
        Return "Teleriscaldamento"
    End Function
    Public Overrides Function PotenzaAusiliariElettrici() As Double
        Return 0
    End Function

    ''' <summary>
    ''' The substation's nominal power is just fiss; both optional flags are ignored.
    ''' </summary>
    Public Overrides Function Pn(Optional PnMINIMO As Boolean = False, Optional PNdigenRISCperCOMB_AUT As Boolean = False) As Double
        On Error Resume Next
        Return fiss
    End Function

    Public Overrides Sub SetPn(potenza As Double, Optional PnMINIMO As Boolean = False, Optional PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False)
        fiss = potenza
    End Sub

End Class
''' <summary>
''' A typed list of result records that can write itself to XML and read itself back.
''' </summary>
<Serializable()> Public Class clCollezioneGeneratoreCalcolo_2013
    Inherits List(Of clGeneratore_Calcolo_2013)
    Implements Xml.Serialization.IXmlSerializable

    Public Overloads Sub Add(item As clGeneratore_Calcolo_2013)
        MyBase.Add(item)
    End Sub

    Default Public Overloads Property Item(index As Integer) As clGeneratore_Calcolo_2013
        Get
            Return MyBase.Item(index)
        End Get
        Set(value As clGeneratore_Calcolo_2013)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Overloads Function Remove(item As clGeneratore_Calcolo_2013) As Boolean
        Return MyBase.Remove(item)
    End Function
    ''' <summary>
    ''' Linear search that returns the first item whose ID_DB matches, or Nothing if none does.
    ''' </summary>
    Public Function FindBy_ID_DB(ByVal ID As Integer) As clGeneratore_Calcolo_2013
        For index = 0 To Count - 1
            If MyBase.Item(index).ID_DB = ID Then Return MyBase.Item(index)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' An index out of range raises an error that On Error Resume Next skips, so the list stays
    ''' unchanged.
    ''' </summary>
    Public Overloads Sub Remove(indice As Integer)
        On Error Resume Next
        Remove(MyBase.Item(indice))
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub
    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Does nothing unless the reader is on Generatori_Calcolo. Items read are appended to whatever
    ''' the list already holds.
    ''' </summary>
    Public Overloads Sub ReadXml(ByVal reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "Generatori_Calcolo" Then
            reader.ReadStartElement("Generatori_Calcolo")
            ' Each child element gives one new record, filled by that record's own ReadXml.
            While reader.Name = "Generatore_Calcolo"
                reader.ReadStartElement("Generatore_Calcolo")
                Dim m As New clGeneratore_Calcolo_2013
                m.ReadXml(reader)
                Add(m)
                m = Nothing
                reader.ReadEndElement()
            End While
            ' The end tag is read only if the reader actually stopped on it.
            If reader.Name = "Generatori_Calcolo" Then reader.ReadEndElement()
        End If
    End Sub
    ''' <summary>
    ''' Wraps each record in a Generatore_Calcolo element; the record writes only its inner fields.
    ''' </summary>
    Public Overloads Sub WriteXml(ByVal writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Generatori_Calcolo")

        Dim Enumera As List(Of clGeneratore_Calcolo_2013).Enumerator
        Enumera = GetEnumerator()
        While Enumera.MoveNext = True
            With Enumera.Current
                writer.WriteStartElement("Generatore_Calcolo")
                .WriteXml(writer)
                writer.WriteEndElement()
            End With
        End While
        Enumera.Dispose()

        writer.WriteEndElement()
    End Sub

End Class
''' <summary>
''' One generator's calculation result: energy in two parts, SPF, and three blocks of output data
''' read and written in the order outH, outW, outC.
''' </summary>
<Serializable()> Public Class clGeneratore_Calcolo_2013
    Implements Xml.Serialization.IXmlSerializable

    Public ID_DB As Integer
    Public outH As New clGeneratore_Calcolo_2013_OUTPUT_PerServizio
    Public outW As New clGeneratore_Calcolo_2013_OUTPUT_PerServizio
    Public outC As New clGeneratore_Calcolo_2013_OUTPUT_PerServizio

    Public FPnren As Double 'kWh
    Public FPren As Double 'kWh
    ''' <summary>
    ''' Computed on every read, so it is never stored or written to XML.
    ''' </summary>
    Public ReadOnly Property FPtot As Double
        Get
            Return FPnren + FPren
        End Get
    End Property
    Public SPF As Double

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal _ID_DB As Integer)
        MyBase.New()
        ID_DB = _ID_DB
    End Sub
    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' The optional numbers must appear in the order ID_DB, FPnren, FPren, SPF; the three output
    ''' blocks then read their own parts in the same order WriteXml uses.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "ID_DB" Then ID_DB = CInt(Val(reader.ReadElementString("ID_DB")))
        If reader.Name = "FPnren" Then FPnren = Val(reader.ReadElementString("FPnren"))
        If reader.Name = "FPren" Then FPren = Val(reader.ReadElementString("FPren"))
        If reader.Name = "SPF" Then SPF = Val(reader.ReadElementString("SPF"))
        outH.ReadXml(reader)
        outW.ReadXml(reader)
        outC.ReadXml(reader)
    End Sub

    Public Sub WriteXml(ByVal writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        ' ID_DB is always written; the other numbers appear only when they are not zero, which
        ' ReadXml handles by checking each element name.
        writer.WriteElementString("ID_DB", Str(ID_DB))
        If FPnren <> 0.0# Then writer.WriteElementString("FPnren", Str(FPnren))
        If FPren <> 0.0# Then writer.WriteElementString("FPren", Str(FPren))
        If SPF <> 0.0# Then writer.WriteElementString("SPF", Str(SPF))
        outH.WriteXml(writer)
        outW.WriteXml(writer)
        outC.WriteXml(writer)
    End Sub
End Class
