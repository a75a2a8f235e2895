' Holds twelve-slot per-period result arrays and a configurable system object derived from
' cl_SistemaImpiantistico, each with its own XML read/write and cloning. cl_SistemaImpiantistico_W
' owns four output objects (outERO, outDIS, outACC, outSOL). Its solar percentage combines totals
' from outSOL and outDIS, and out_Qhw_Solare applies that percentage to outERO's seasonal sum. Its
' lookup functions scan an Edificio's collections for entries that point at this object's GUID.
' Every hand-written ReadXml must consume elements in exactly the order the matching WriteXml
' emits them.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio
Imports System.ComponentModel
Imports RensaTra
Imports TERMOLOG.Strumenti



#Region " T64 "

''' <summary>
''' Stores one Double for each of twelve periods, at indexes 0 to 11. It does not implement
''' IXmlSerializable, so its ReadXml and WriteXml run only when other code calls them directly.
''' </summary>
<Serializable()> Public Class cl_SistemaImpiantistico_H_OUTPUT_Durata
    Implements ICloneable

    'Output

    'risc.
    Public Durata_RISCALDAMENTO(11) As Double

    ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
    'SUB		: New
    'DATE		: 01/01/2010
    Public Sub New()


    End Sub

    ''' <summary>
    ''' The array is declared with upper bound 11, so its length is 12 and this call zeroes every
    ''' slot.
    ''' </summary>
    Public Sub Azzero()
        '###################################################################################################
        'SUB		: Azzero
        On Error Resume Next
        '###################################################################################################
        Array.Clear(Durata_RISCALDAMENTO, 0, 12)

    End Sub

    ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
    'SUB		: ReadXml
    'DATE		: 01/01/2010
    Public Sub ReadXml(ByVal reader As XmlReader)
        '###################################################################################################################
        'SUB		        : ReadXml
        'DESCRIPTION	    : lettura files
        '###################################################################################################################
        If reader.Name = "cl_SistemaImpiantistico_H_OUTPUT_Durata" Then

            ' Consumes the wrapper start tag so that the reader sits on the first
            ' Durata_RISCALDAMENTO child.
            reader.ReadStartElement("cl_SistemaImpiantistico_H_OUTPUT_Durata")

            ' The index counts loop passes, not matched elements.
            Dim IndPeriodo As Integer = 0

            ' Runs exactly twelve passes. A pass whose current node is not Durata_RISCALDAMENTO
            ' still advances the index, so that slot keeps its previous value. Val parses the
            ' dot-decimal text that Str produces in WriteXml.
            Do

                'risc.

                If reader.Name = "Durata_RISCALDAMENTO" Then Me.Durata_RISCALDAMENTO(IndPeriodo) = Val(reader.ReadElementString("Durata_RISCALDAMENTO"))

                IndPeriodo = IndPeriodo + 1
                If IndPeriodo > 11 Then Exit Do
            Loop


            ' Expects the wrapper's end tag right after the twelve children.
            reader.ReadEndElement()
        End If
    End Sub

    ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
    'SUB		: WriteXml
    'DATE		: 01/01/2010
    Public Sub WriteXml(ByVal writer As XmlWriter)
        '###################################################################################################################
        'SUB		        : WriteXml
        'DESCRIPTION	    : Salva in XML
        On Error Resume Next
        '###################################################################################################################

        writer.WriteStartElement("cl_SistemaImpiantistico_H_OUTPUT_Durata")

        ' Writes all twelve values, zeros included, so ReadXml always finds twelve children in
        ' index order. Str uses a dot decimal separator and a leading space for non-negative
        ' numbers, for example Str(1.5) gives " 1.5".
        For IndPeriodo As Integer = 0 To 11

            'Output

            'risc.
            writer.WriteElementString("Durata_RISCALDAMENTO", Str(Durata_RISCALDAMENTO(IndPeriodo)))

        Next
        writer.WriteEndElement()
    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        '###################################################################################################################
        'FUNCTION		    : Clone
        'DESCRIPTION        : duplicazione (copia profonda)
        On Error Resume Next
        '###################################################################################################################
        Dim obj_temp As cl_SistemaImpiantistico_H_OUTPUT_Durata = CType(Me.MemberwiseClone(), cl_SistemaImpiantistico_H_OUTPUT_Durata)
        ' MemberwiseClone copies only the array reference. Replacing it with a cloned array keeps
        ' the copy's values independent, and because the elements are Doubles a shallow array
        ' clone is enough.
        obj_temp.Durata_RISCALDAMENTO = CType(Me.Durata_RISCALDAMENTO.Clone(), Double())

        ' Return the object.
        Return obj_temp
    End Function


End Class

#End Region

#Region " W "

''' <summary>
''' XmlRoot and the short x1xx names apply only when the type goes through XmlSerializer. The
''' ReadXml and WriteXml overloads below use a separate layout with descriptive element names.
''' </summary>
<Serializable()> <System.Xml.Serialization.XmlRoot("SIW")> Public Class cl_SistemaImpiantistico_W
    Inherits cl_SistemaImpiantistico
    Implements ICloneable


    'Parametri generali (input)
    <System.Xml.Serialization.XmlElement("x100")> Public Property Distribuzione As cl_Distribuzione_SI_W
    ''' <summary>
    ''' Serialized as XML attributes, unlike Distribuzione and the ID list, which are serialized as
    ''' elements.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("x101")> Public Property boolConRicircolo As Boolean

    '###########################################################################
    Public Enum E_TempoAttivazione_Ricircolo
        ''' <summary>
        ''' Members are numbered 0 to 2, and the hand-written XML stores the numeric value.
        ''' </summary>
        Pompa_di_ricircolo_sempre_in_funzione = 0
        Pompa_di_ricircolo_con_arresto_in_presenza_di_dispositivi_a_tempo = 1
        Pompa_di_ricircolo_con_arresto_in_presenza_di_dispositivi_di_lettura_delle_temperature = 2
    End Enum
    '###########################################################################
    <System.Xml.Serialization.XmlAttribute("x102")> Public Property Teta_W_avg_W_Ricircolo As Double
    <System.Xml.Serialization.XmlAttribute("x103")> Public Property cmbTempoAttivazione_Ricircolo As E_TempoAttivazione_Ricircolo
    <System.Xml.Serialization.XmlAttribute("x104")> Public Property Waux_d_Ricircolo As Double
    ''' <summary>
    ''' Holds integer IDs. The hand-written XML writes one ID_ZR element per entry in list order.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("x105")> Public Property listaID_ZoneClimatizzate_Recuperano As List(Of Integer)


    '###########################################################################
    Public Sub New()
        ' Fixes Tipologia as Idronico, which is the only case in which Distribuzione_E_Analitica
        ' can return True.
        MyBase.New(E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        Me.Distribuzione = New cl_Distribuzione_SI_W()
        Me.boolConRicircolo = False
        Me.Teta_W_avg_W_Ricircolo = 48
        Me.cmbTempoAttivazione_Ricircolo = E_TempoAttivazione_Ricircolo.Pompa_di_ricircolo_sempre_in_funzione
        Me.listaID_ZoneClimatizzate_Recuperano = New List(Of Integer)

        ' The output objects are created here so the out_ properties never read Nothing. They are
        ' marked XmlIgnore, so XML serialization does not carry their values.
        Me.outERO = New cl_SistemaImpiantistico_W_OUTPUT_Erogazione
        Me.outDIS = New cl_SistemaImpiantistico_W_OUTPUT_Distribuzione
        Me.outACC = New cl_SistemaImpiantistico_W_OUTPUT_Accumulo
        Me.outSOL = New cl_SistemaImpiantistico_H_W_OUTPUT_Solare

        ' Default code. Configura_EdificioSenzaImpianto replaces it with a code generated from the
        ' building.
        Me.Codice = "SIW1"

    End Sub


    '###########################################################################
    <System.Xml.Serialization.XmlIgnore> Public Property outERO As cl_SistemaImpiantistico_W_OUTPUT_Erogazione

    <System.Xml.Serialization.XmlIgnore> Public Property outDIS As cl_SistemaImpiantistico_W_OUTPUT_Distribuzione

    <System.Xml.Serialization.XmlIgnore> Public Property outACC As cl_SistemaImpiantistico_W_OUTPUT_Accumulo

    <System.Xml.Serialization.XmlIgnore> Public Property outSOL As cl_SistemaImpiantistico_H_W_OUTPUT_Solare

    ''' <summary>
    ''' True only when Tipologia is Idronico and the distribution is not tabular. Every other type
    ''' falls through to False.
    ''' </summary>
    ReadOnly Property Distribuzione_E_Analitica As Boolean
        Get
            Select Case Me.Tipologia
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                    Return Not (Distribuzione.boolTabellareIdronico)
            End Select
            Return False
        End Get
    End Property


    ''' <summary>
    ''' The seasonal sum of outERO.Qhw multiplied by the solar percentage. For example, 1000 with 25
    ''' percent gives 1000 × 0.25 = 250.
    ''' </summary>
    ReadOnly Property out_Qhw_Solare As Double
        Get
            Dim val_out As Double = Nothing

            val_out = Me.outERO.Qhw_Stagionale * (out_PercentualeSolare_W / 100)
            ' Falls back to 0 whenever isNumero rejects the product.
            If TERMOLOG.Strumenti.Programma.isNumero(val_out) = False Then val_out = 0
            Return val_out

        End Get
    End Property


    ''' <summary>
    ''' Solar output as a percentage of the distribution input plus the twelve-period solar total
    ''' from outSOL.
    ''' </summary>
    ReadOnly Property out_PercentualeSolare_W As Double
        Get


            Dim val_out As Double = Nothing

            Dim IndPeriodo As Integer
            ' Sums outSOL.Q_sol_st_TOT over indexes 0 to 11 so it can be added to the denominator.
            Dim Qsol_u_rid_TOT As Double
            Qsol_u_rid_TOT = 0
            For IndPeriodo = 0 To 11
                Qsol_u_rid_TOT = Qsol_u_rid_TOT + outSOL.Q_sol_st_TOT(IndPeriodo)
            Next

            val_out = 0

            ' Example: Q_sol_out_Stagionale 300, Qs_W_in_Stagionale 900 and a period total of 100
            ' give 300 / 1000 × 100 = 30. A zero denominator gives a Double NaN or Infinity
            ' instead of an exception, and the next line then turns a non-number into 0.
            val_out = outSOL.Q_sol_out_Stagionale / (outDIS.Qs_W_in_Stagionale + Qsol_u_rid_TOT) * 100

            If TERMOLOG.Strumenti.Programma.isNumero(val_out) = False Then val_out = 0
            Return val_out

        End Get
    End Property

    ''' <summary>
    ''' Turns this object into the placeholder used when the building has no such system. It sets a
    ''' tabular distribution with efficiency 0.7, an empty pipe collection and no recirculation. It
    ''' does not touch the zone ID list or the output objects.
    ''' </summary>
    Public Sub Configura_EdificioSenzaImpianto(ByVal Edificio As Edificio.Edificio)
        '###########################################################################
        'SUB		: Configura_EdificioSenzaImpianto
        'DATE		: 25/03/2009
        On Error Resume Next
        '###########################################################################

        'Dati identificativi
        Me.Stato = "SENZAIMPIANTO"

        ' Builds the code from the building for the W service, replacing the constructor's "SIW1".
        Me.Codice = cl_SistemaImpiantistico.CreaCodice_Default(Edificio, clDati.E_SINGOLO_SERVIZIO.W)
        Me.Nome = "Sistema impiantistico W senza impianto"

        'Parametri generali (input)
        Me.Distribuzione = New cl_Distribuzione_SI_W()
        ' Tabular distribution makes Distribuzione_E_Analitica return False.
        Me.Distribuzione.boolTabellareIdronico = True
        Me.Distribuzione.cmbTipologiaSistema = 0
        Me.Distribuzione.EtaW_d = 0.7
        ' A new empty collection, so no pipes from an earlier configuration remain.
        Me.Distribuzione.Tubazioni = New clCollezioneTubazioni

        Me.boolConRicircolo = False
        Me.Teta_W_avg_W_Ricircolo = 48
        Me.cmbTempoAttivazione_Ricircolo = E_TempoAttivazione_Ricircolo.Pompa_di_ricircolo_sempre_in_funzione
        Me.Waux_d_Ricircolo = 0

    End Sub


    ''' <summary>
    ''' Returns True at the first central plant that serves W and whose GUID_SI_W equals this GUID,
    ''' and passes that plant's GUID back through the ByRef argument. The argument is set to ""
    ''' first, so a caller gets an empty string when nothing matches.
    ''' </summary>
    Public Function Utilizzato_Da_Qualche_CT(ByVal Edificio As Edificio.Edificio, Optional ByRef GUIDCentrale As String = "") As Boolean
        '###################################################################################################
        'SUB		: Utilizzato_Da_Qualche_CT
        'DATE		: 06/11/2014
        On Error Resume Next
        '###################################################################################################
        GUIDCentrale = ""
        For Each Centrale As cl_CentraleTermica In Edificio.CentraliTermiche
            If Centrale.Serve_W = True Then
                If Centrale.GUID_SI_W = Me.GUID Then
                    GUIDCentrale = Centrale.GUID
                    Return True
                End If
            End If
        Next

        Return False

    End Function


    ''' <summary>
    ''' Same search as Utilizzato_Da_Qualche_CT, but it looks only at storage units of the requested
    ''' tipoAccumulo before checking Serve_W and the GUID. It stops at the first match.
    ''' </summary>
    Public Function Utilizzato_Da_Qualche_Accumulo(ByVal Edificio As Edificio.Edificio, ByVal tipoAccumulo As cl_Accumulo.E_TIPO, Optional ByRef GUIDAccumulo As String = "") As Boolean
        '###################################################################################################
        'SUB		: Utilizzato_Da_Qualche_Accumulo
        'DATE		: 06/11/2014
        On Error Resume Next
        '###################################################################################################

        GUIDAccumulo = ""
        For Each Accumulo As cl_Accumulo In Edificio.Accumuli
            If Accumulo.Tipo = tipoAccumulo Then
                If Accumulo.Serve_W = True Then
                    If Accumulo.GUID_SI_W = Me.GUID Then
                        GUIDAccumulo = Accumulo.GUID
                        Return True
                    End If
                End If
            End If
        Next

        Return False

    End Function


    ''' <summary>
    ''' Same search over the building's solar thermal entries, using boolServoW as the service flag.
    ''' The ByRef argument receives the solar entry's GUID, despite its name.
    ''' </summary>
    Public Function Utilizzato_Da_Qualche_SolareTermico(ByVal Edificio As Edificio.Edificio, Optional ByRef GUIDCentrale As String = "") As Boolean
        '###################################################################################################
        'SUB		: Utilizzato_Da_Qualche_SolareTermico
        'DATE		: 06/11/2014
        On Error Resume Next
        '###################################################################################################
        GUIDCentrale = ""
        For Each elem As cl_SolareTermico In Edificio.SolariTermici
            If elem.boolServoW = True Then
                If elem.GUID_SI_W = Me.GUID Then
                    GUIDCentrale = elem.GUID
                    Return True
                End If
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Reads the wrapper, then the base part, then Distribuzione, then the optional scalars. Each
    ''' scalar is tested by name, so a missing element leaves its current value in place. This
    ''' sequence must stay aligned with WriteXml.
    ''' </summary>
    Public Overloads Sub ReadXml(ByVal reader As XmlReader)
        '###################################################################################################
        'SUB		: ReadXml
        'DATE		: 06/11/2014
        On Error Resume Next
        '###################################################################################################

        If reader.Name = "SistemaImpiantistico_W" Then


            reader.ReadStartElement("SistemaImpiantistico_W")

            MyBase.ReadXml(reader)

            Distribuzione.ReadXml(reader)

            ' The text written by Str in WriteXml is turned back into a Boolean by VB's implicit
            ' string conversion.
            If reader.Name = "boolConRicircolo" Then Me.boolConRicircolo = reader.ReadElementString("boolConRicircolo")
            If reader.Name = "Teta_w_avg_w" Then Me.Teta_W_avg_W_Ricircolo = Val(reader.ReadElementString("Teta_w_avg_w"))
            If reader.Name = "TempoAttivazione_Ricircolo" Then Me.cmbTempoAttivazione_Ricircolo = Val(reader.ReadElementString("TempoAttivazione_Ricircolo"))
            If reader.Name = "Waux_d_Ricircolo" Then Me.Waux_d_Ricircolo = Val(reader.ReadElementString("Waux_d_Ricircolo"))

            ' A Tubazioni element, if present, is stepped over and nothing is kept from it.
            ' WriteXml never writes one.
            If reader.Name = "Tubazioni" Then
                reader.ReadStartElement("Tubazioni")
                reader.ReadEndElement()
            End If

            ' The list is replaced rather than appended to, so reading twice does not duplicate
            ' IDs. Consecutive ID_ZR elements are read until a different node appears.
            Me.listaID_ZoneClimatizzate_Recuperano = New List(Of Integer)
            Do While reader.Name = "ID_ZR"
                Me.listaID_ZoneClimatizzate_Recuperano.Add(Val(reader.ReadElementString("ID_ZR")))
            Loop


            ' Consumes the SistemaImpiantistico_W end tag.
            reader.ReadEndElement()

        End If

    End Sub

    Public Overloads Sub WriteXml(ByVal writer As XmlWriter)
        '############################################
        'SUB		    	: WriteXml
        'DESCRIPTION	    : Scrittura XML
        '############################################

        On Error Resume Next

        ' Everything below, including the base and Distribuzione parts, is nested inside this
        ' wrapper in the order ReadXml expects.
        writer.WriteStartElement("SistemaImpiantistico_W")

        MyBase.WriteXml(writer)

        Distribuzione.WriteXml(writer)

        writer.WriteElementString("boolConRicircolo", Str(boolConRicircolo))
        writer.WriteElementString("Teta_w_avg_w", Str(Teta_W_avg_W_Ricircolo))
        writer.WriteElementString("TempoAttivazione_Ricircolo", Str(cmbTempoAttivazione_Ricircolo))
        writer.WriteElementString("Waux_d_Ricircolo", Str(Waux_d_Ricircolo))

        ' An empty list writes no ID_ZR elements, and ReadXml then yields an empty list.
        For Each ID As Integer In Me.listaID_ZoneClimatizzate_Recuperano
            writer.WriteElementString("ID_ZR", Str(ID))
        Next

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Copies the object by serializing and deserializing it as cl_SistemaImpiantistico_W, so the
    ''' XmlSerializer layout decides what is copied.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        '###############################################################
        'FUNCTION		    : Clone
        'DATE	        	: 12/01/2007
        'DESCRIPTION        : serializzazione per duplicazione (DEEP CLONE)
        On Error Resume Next
        '###############################################################
        Return Serializzatore.Serializzatore.Clone(Me, GetType(cl_SistemaImpiantistico_W))
    End Function

    ''' <summary>
    ''' For example, Codice "SIW1" and Nome "Base" give "SIW1-Base".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0}-{1}", Me.Codice, Me.Nome)
    End Function
End Class

''' <summary>
''' A list of W systems that adds GUID lookup, index-based removal and element-by-element cloning.
''' </summary>
<Serializable()> <System.Xml.Serialization.XmlRoot("SIWs")> Public Class cl_Collezione_SistemaImpiantistico_W
    Inherits List(Of cl_SistemaImpiantistico_W)
    Implements ICloneable


    Public Overloads Sub Add(ByVal item As cl_SistemaImpiantistico_W)
        MyBase.Add(item)
    End Sub ' Add

    Default Public Overloads Property Item(ByVal index As Integer) As cl_SistemaImpiantistico_W
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal Value As cl_SistemaImpiantistico_W)
            MyBase.Item(index) = Value
        End Set
    End Property ' Item

    Public Overloads Function Remove(ByVal item As cl_SistemaImpiantistico_W) As Boolean
        Return MyBase.Remove(item)
    End Function ' Remove

    ''' <summary>
    ''' Linear scan that returns the first element with an equal GUID, or Nothing when none matches.
    ''' If GUIDs are duplicated, later ones are unreachable here.
    ''' </summary>
    Public Function Find(ByVal GUID As String) As cl_SistemaImpiantistico_W
        For Each elemento As cl_SistemaImpiantistico_W In Me
            If elemento.GUID = GUID Then Return elemento
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Looks up the element at the index and then removes it by value. If the same reference occurs
    ''' earlier in the list, that earlier occurrence is the one removed. An out-of-range index
    ''' raises an error that On Error Resume Next skips, so nothing is removed.
    ''' </summary>
    Public Overloads Sub Remove(ByVal indice As Integer)
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        ' FUNCTION:     	Remove (*)
        ' DATE:             01/01/2010
        ' NOTE:         	removes item at specified index
        ' PARAMETER   		index - item index to remove
        '                   0-based
        On Error Resume Next
        Me.Remove(Me.Item(indice))
    End Sub ' Remove


    ''' <summary>
    ''' Builds a new collection whose elements are each element's own serialization-based Clone, so
    ''' the copy shares no element objects with the source.
    ''' </summary>
    Public Overloads Function Clone() As Object Implements System.ICloneable.Clone
        '###############################################################
        'FUNCTION		    : Clone
        'DATE	        	: 12/01/2007
        'DESCRIPTION        : serializzazione per duplicazione (DEEP CLONE)
        On Error Resume Next
        '###############################################################
        Dim listTemp As New cl_Collezione_SistemaImpiantistico_W

        For Each obj As cl_SistemaImpiantistico_W In Me
            ' Clone returns Object, and the implicit conversion to the element type relies on late
            ' binding.
            listTemp.Add(obj.Clone)
        Next

        Return listTemp
    End Function


End Class

''' <summary>
''' Three twelve-slot result arrays with their seasonal sums. It implements IXmlSerializable, so
''' XmlSerializer calls its ReadXml and WriteXml.
''' </summary>
<Serializable()> Public Class cl_SistemaImpiantistico_W_OUTPUT_Erogazione
    Implements IXmlSerializable
    Implements ICloneable

    'Dati calcolati

    'rend. varie
    Public Qhw(11) As Double
    Public Ql_w_er(11) As Double
    Public Q_w_er_in(11) As Double

    ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
    'SUB		: New
    'DATE		: 01/01/2010
    Public Sub New()

    End Sub

    Public Sub Azzero()
        '###################################################################################################
        'SUB		: Azzero
        '###################################################################################################

        'rend. varie
        Array.Clear(Qhw, 0, 12)
        Array.Clear(Ql_w_er, 0, 12)
        Array.Clear(Q_w_er_in, 0, 12)


    End Sub

    ''' <summary>
    ''' Adds the twelve Qhw entries, starting from 0 because Nothing for a Double is 0.
    ''' </summary>
    ReadOnly Property Qhw_Stagionale As Double
        '#############################################################
        'PROPERTY	: Qhw_Stagionale
        'DATE		: 12/01/2007
        '#############################################################
        Get
            Dim val_out As Double = Nothing

            For IndPeriodo As Integer = 0 To 11
                val_out = val_out + Qhw(IndPeriodo)
            Next

            Return val_out
        End Get
    End Property

    ''' <summary>
    ''' Adds the twelve Ql_w_er entries.
    ''' </summary>
    ReadOnly Property Ql_w_er_Stagionale As Double
        '#############################################################
        'PROPERTY	: Ql_w_er_Stagionale
        'DATE		: 12/01/2007
        '#############################################################
        Get
            Dim val_out As Double = Nothing

            For IndPeriodo As Integer = 0 To 11
                val_out = val_out + Ql_w_er(IndPeriodo)
            Next

            Return val_out
        End Get
    End Property

    ''' <summary>
    ''' Adds the twelve Q_w_er_in entries.
    ''' </summary>
    ReadOnly Property Q_w_er_in_Stagionale As Double
        '#############################################################
        'PROPERTY	: Q_w_er_in_Stagionale
        'DATE		: 12/01/2007
        '#############################################################
        Get
            Dim val_out As Double = Nothing

            For IndPeriodo As Integer = 0 To 11
                val_out = val_out + Q_w_er_in(IndPeriodo)
            Next

            Return val_out
        End Get
    End Property

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Element names carry the period index, for example Qhw0 to Qhw11. Within each period they are
    ''' read in the order Qhw, Ql_w_er, Q_w_er_in, matching WriteXml. Because zeros are not written,
    ''' an absent name leaves that slot unchanged, so slots come back as 0 only if the arrays were
    ''' already cleared.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        '###################################################################################################################
        'SUB		        : ReadXml
        'DESCRIPTION	    : lettura files
        On Error Resume Next
        '###################################################################################################################
        If reader.Name = "cl_SistemaImpiantistico_W_OUTPUT" Then

            ' The wrapper name is cl_SistemaImpiantistico_W_OUTPUT, not the class name, and
            ' WriteXml must use the same string.
            reader.ReadStartElement("cl_SistemaImpiantistico_W_OUTPUT")

            For IndPeriodo As Integer = 0 To 11

                If reader.Name = "Qhw" & IndPeriodo Then Me.Qhw(IndPeriodo) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Ql_w_er" & IndPeriodo Then Me.Ql_w_er(IndPeriodo) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Q_w_er_in" & IndPeriodo Then Me.Q_w_er_in(IndPeriodo) = Val(reader.ReadElementString(reader.Name))


            Next

            ' When every value is zero the writer emits an empty wrapper with no separate end tag,
            ' and ReadStartElement has already moved past it. The name check keeps ReadEndElement
            ' from running in that case.
            If reader.Name = "cl_SistemaImpiantistico_W_OUTPUT" Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        '###################################################################################################################
        'SUB		        : WriteXml
        'DESCRIPTION	    : Salva in XML
        On Error Resume Next
        '###################################################################################################################

        writer.WriteStartElement("cl_SistemaImpiantistico_W_OUTPUT")

        ' Writes only non-zero entries. For example, if Qhw(3) is 0, no Qhw3 element appears.
        For IndPeriodo As Integer = 0 To 11

            'dati calcolati

            'rend. varie
            If Me.Qhw(IndPeriodo) <> 0 Then writer.WriteElementString("Qhw" & IndPeriodo.ToString, Str(Qhw(IndPeriodo)))
            If Me.Ql_w_er(IndPeriodo) <> 0 Then writer.WriteElementString("Ql_w_er" & IndPeriodo.ToString, Str(Ql_w_er(IndPeriodo)))
            If Me.Q_w_er_in(IndPeriodo) <> 0 Then writer.WriteElementString("Q_w_er_in" & IndPeriodo.ToString, Str(Q_w_er_in(IndPeriodo)))

        Next

        writer.WriteEndElement()
    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        '###############################################################
        'FUNCTION		    : Clone
        'DATE	        	: 12/01/2007
        'DESCRIPTION        : duplicazione (copia profonda)
        On Error Resume Next
        '###############################################################
        Dim obj_temp As cl_SistemaImpiantistico_W_OUTPUT_Erogazione = CType(Me.MemberwiseClone(), cl_SistemaImpiantistico_W_OUTPUT_Erogazione)
        ' Each array is cloned so the copy does not share storage with the original after
        ' MemberwiseClone.
        obj_temp.Qhw = CType(Me.Qhw.Clone(), Double())
        obj_temp.Ql_w_er = CType(Me.Ql_w_er.Clone(), Double())
        obj_temp.Q_w_er_in = CType(Me.Q_w_er_in.Clone(), Double())

        ' Return the object.
        Return obj_temp
    End Function


End Class

#End Region
