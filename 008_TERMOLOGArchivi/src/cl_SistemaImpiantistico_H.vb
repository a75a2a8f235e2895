' Describes one heating plant system: its hydronic and air distribution inputs, its polyvalent
' settings, and calculation outputs that are excluded from XML serialization. The out_ properties
' use Tipologia to pick outDISIdro, outDISAria or outDISDir, then read or write that object's
' monthly values. The seasonal totals add months 0 to 11. The Utilizzato_Da_ functions search the
' building's UTA, central plants, solar systems and storages for one whose link holds this GUID.
' RiduzioneBiomassaPolivalente derives a factor from the polyvalent settings and the generators of
' the linked active plant. ReadXml and WriteXml must keep the same element order.
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

<Serializable(), XmlRoot("SIH")>
Public Class cl_SistemaImpiantistico_H
    Inherits cl_SistemaImpiantistico
    Implements ICloneable

    ''' <summary>
    ''' Both constructors set Codice to SIH1. Configura_EdificioSenzaImpianto can later replace it
    ''' with a generated code.
    ''' </summary>
    Public Sub New()
        Me.Codice = "SIH1"
    End Sub

    Public Sub New(ByVal _Tipologia As E_TIPOLOGIA_Sistema_Impiantistico)
        MyBase.New(_Tipologia)
        Me.Codice = "SIH1"
    End Sub

#Region "Classi Xml"

    ''' <summary>
    ''' The initializer runs for each new instance, so both distribution objects exist before
    ''' deserialization or ReadXml fills them.
    ''' </summary>
    <XmlElement("x100")>
    Public Property DistribuzioneIdronica As New cl_Distribuzione_SI_Acqua_H_C

    <XmlElement("x101")>
    Public Property DistribuzioneAeraulica As New cl_Distribuzione_SI_Aria_H_C

#End Region

#Region "Attributi"

    <XmlAttribute("x102")>
    Public Property Polivalente As Boolean = False

    <XmlAttribute("x103")>
    Public Property TipoPolivalente As E_TIPO_POLIVALENTE = E_TIPO_POLIVALENTE.ControlloManuale

#End Region

#Region "Proprietà Catasto"

    '*****************************
    ' PROPRIETA
    '*****************************
    <XmlIgnore()>
    Public Property outFI As New cl_SistemaImpiantistico_H_C_OUTPUT_Potenze

    ''' <summary>
    ''' These output holders carry the XmlIgnore attribute, so attribute-based XML serialization
    ''' leaves them out. On a new instance they start as freshly constructed objects.
    ''' </summary>
    <XmlIgnore()>
    Public Property outFABB As New cl_SistemaImpiantistico_H_C_OUTPUT_Fabbisogni

    <XmlIgnore()>
    Public Property outDISIdro As New cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneIdronica

    <XmlIgnore()>
    Public Property outDISAria As New cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneAeraulica

    <XmlIgnore()>
    Public Property outDISDir As New cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneDiretta

    <XmlIgnore()>
    Public Property outACC As New cl_SistemaImpiantistico_H_C_OUTPUT_Accumulo

    <XmlIgnore()>
    Public Property outDURATA As New cl_SistemaImpiantistico_H_OUTPUT_Durata

    <XmlIgnore()>
    Public Property outSOL As New cl_SistemaImpiantistico_H_W_OUTPUT_Solare

    '*****************************
    ' METODI
    '*****************************
    Public Overloads ReadOnly Property Distribuzione_E_Analitica() As Boolean

        'Verifico se stati definiti con la selezione Tabellare o Analitica delle distribuzioni
        Get

            With Me

                ' A system counts as analytic when the tabular choice (hydronic) or the simplified
                ' choice (air) is off. A direct system is never analytic. Any Tipologia outside
                ' the three cases falls out of the Select and returns the Boolean default, False.
                Select Case .Tipologia

                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                        Return Not .DistribuzioneIdronica.boolTabellareIdronico

                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                        Return Not .DistribuzioneAeraulica.boolSemplificatoAeraulico

                    Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        Return False

                End Select

            End With

        End Get

    End Property

    Public ReadOnly Property out_PercentualeSolare_H() As Double
        Get
            Dim DValue As Double = 0
            ' Gives solar output as a percentage of the seasonal Qs_in. For example, 300 over 1200
            ' times 100 gives 25. A Double division by zero yields NaN or Infinity instead of
            ' raising an error.
            DValue = outSOL.Q_sol_out_Stagionale / out_Qs_in_Stagionale * 100
            ' Any result that Programma.isNumero rejects is returned as 0.
            If Not Programma.isNumero(DValue) Then DValue = 0
            Return DValue
        End Get
    End Property

    Public ReadOnly Property out_Qgn_out_Stagionale() As Double
        Get

            Dim DValue As Double = 0

            With Me

                Select Case .Tipologia

                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                        ' Indices 0 to 11 cover the twelve months. A Tipologia outside the three
                        ' cases leaves the total at 0.
                        For I As Integer = 0 To 11
                            DValue += .outDISIdro.Qgn_out(I)
                        Next

                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico

                        For I As Integer = 0 To 11
                            DValue += .outDISAria.Qgn_out(I)
                        Next

                    Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        For I As Integer = 0 To 11
                            DValue += .outDISDir.Qgn_out(I)
                        Next

                End Select

            End With

            Return DValue

        End Get
    End Property

    ''' <summary>
    ''' This is the default indexed property, so an instance indexed by month reads or writes that
    ''' month on the output object that matches Tipologia. For any other Tipologia, the getter
    ''' returns 0 and the setter does nothing.
    ''' </summary>
    Default Public Property out_Qgn_out(ByVal nMese As Integer) As Double
        Get

            Dim Qgn_out As Double

            With Me

                Select Case .Tipologia
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : Qgn_out = .outDISIdro.Qgn_out(nMese)
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : Qgn_out = .outDISAria.Qgn_out(nMese)
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : Qgn_out = .outDISDir.Qgn_out(nMese)
                End Select

            End With

            Return Qgn_out

        End Get
        Set(ByVal Value As Double)

            With Me

                Select Case .Tipologia
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : .outDISIdro.Qgn_out(nMese) = Value
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : .outDISAria.Qgn_out(nMese) = Value
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : .outDISDir.Qgn_out(nMese) = Value
                End Select

            End With

        End Set
    End Property

    Public ReadOnly Property out_Qaux_d_Stagionale() As Double
        Get

            Dim DValue As Double

            With Me

                Select Case .Tipologia

                    ' Only hydronic and air distribution add auxiliary energy here. A direct
                    ' system returns 0.
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                        For I As Integer = 0 To 11
                            DValue += .outDISIdro.Qaux_d(I)
                        Next
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                        For I As Integer = 0 To 11
                            DValue += .outDISAria.Qaux_d(I)
                        Next
                End Select

            End With

            Return DValue

        End Get
    End Property

    ''' <summary>
    ''' Adds up the monthly Qs_in of the distribution chosen by Tipologia. out_PercentualeSolare_H
    ''' divides by this total.
    ''' </summary>
    Public ReadOnly Property out_Qs_in_Stagionale() As Double
        Get

            Dim DValue As Double

            With Me

                Select Case .Tipologia

                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                        For I As Integer = 0 To 11
                            DValue += .outDISIdro.Qs_in(I)
                        Next
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                        For I As Integer = 0 To 11
                            DValue += .outDISAria.Qs_in(I)
                        Next
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        For I As Integer = 0 To 11
                            DValue += .outDISDir.Qs_in(I)
                        Next
                End Select

            End With

            Return DValue

        End Get
    End Property

    ''' <summary>
    ''' Same dispatch and twelve-month sum as out_Qs_in_Stagionale, but over Qd_in.
    ''' </summary>
    Public ReadOnly Property out_Qd_in_Stagionale() As Double
        Get

            Dim DValue As Double

            With Me

                Select Case .Tipologia

                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                        For I As Integer = 0 To 11
                            DValue += .outDISIdro.Qd_in(I)
                        Next
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                        For I As Integer = 0 To 11
                            DValue += .outDISAria.Qd_in(I)
                        Next
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        For I As Integer = 0 To 11
                            DValue += .outDISDir.Qd_in(I)
                        Next
                End Select

            End With

            Return DValue

        End Get
    End Property

    ''' <summary>
    ''' Same Tipologia dispatch as out_Qgn_out. An unmatched Tipologia reads 0 and ignores writes.
    ''' </summary>
    Public Property out_Qd_in(ByVal nMese As Integer) As Double
        Get

            Dim Qd_in As Double

            With Me

                Select Case .Tipologia
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : Qd_in = .outDISIdro.Qd_in(nMese)
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : Qd_in = .outDISAria.Qd_in(nMese)
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : Qd_in = .outDISDir.Qd_in(nMese)
                End Select

            End With

            Return Qd_in

        End Get
        Set(ByVal Value As Double)

            With Me

                Select Case .Tipologia
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : .outDISIdro.Qd_in(nMese) = Value
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : .outDISAria.Qd_in(nMese) = Value
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : .outDISDir.Qd_in(nMese) = Value
                End Select

            End With

        End Set
    End Property

    ''' <summary>
    ''' Monthly counterpart of out_Qs_in_Stagionale. It uses the same dispatch and the same
    ''' unmatched behaviour.
    ''' </summary>
    Public Property out_Qs_in(ByVal nMese As Integer) As Double
        Get

            Dim Qs_in As Double

            With Me

                Select Case .Tipologia
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : Qs_in = .outDISIdro.Qs_in(nMese)
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : Qs_in = .outDISAria.Qs_in(nMese)
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : Qs_in = .outDISDir.Qs_in(nMese)
                End Select

            End With

            Return Qs_in

        End Get
        Set(ByVal Value As Double)

            With Me

                Select Case .Tipologia
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : .outDISIdro.Qs_in(nMese) = Value
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : .outDISAria.Qs_in(nMese) = Value
                    Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : .outDISDir.Qs_in(nMese) = Value
                End Select

            End With

        End Set
    End Property

    ''' <summary>
    ''' Turns this object into the placeholder for a building with no heating plant. Forcing Diretto
    ''' makes every out_ property read the direct distribution outputs.
    ''' </summary>
    Public Sub Configura_EdificioSenzaImpianto(ByVal Edificio As Archivi.Edificio.Edificio)

        On Error Resume Next

        Me.Stato = "SENZAIMPIANTO"
        Me.Tipologia = E_TIPOLOGIA_Sistema_Impiantistico.Diretto
        ' On Error Resume Next is active, so if code generation fails, Codice keeps its previous
        ' value and Nome is still set.
        Me.Codice = CreaCodice_Default(Edificio, clDati.E_SINGOLO_SERVIZIO.H)
        Me.Nome = "Sistema impiantistico H senza impianto"

    End Sub

    ''' <summary>
    ''' guidUTA is cleared first, so the caller gets an empty string when nothing matches. Only UTA
    ''' with Serve_H set are checked, and the GUID of the first match is returned.
    ''' </summary>
    Public Function Utilizzato_Da_Qualche_UTA(ByVal Edificio As Archivi.Edificio.Edificio, Optional ByRef guidUTA As String = "") As Boolean

        On Error Resume Next

        guidUTA = ""

        For Each UTA As cl_UTA In Edificio.UTA

            If UTA.Serve_H = True Then

                If UTA.GUID_SI_H = Me.GUID Then

                    guidUTA = UTA.GUID
                    Return True

                End If

            End If

        Next

        Return False

    End Function

    ''' <summary>
    ''' Same pattern as Utilizzato_Da_Qualche_UTA, applied to the building's central plants.
    ''' </summary>
    Public Function Utilizzato_Da_Qualche_CT(ByVal Edificio As Archivi.Edificio.Edificio, Optional ByRef GUIDCentrale As String = "") As Boolean

        On Error Resume Next

        GUIDCentrale = ""

        For Each CT As cl_CentraleTermica In Edificio.CentraliTermiche

            If CT.Serve_H = True Then

                If CT.GUID_SI_H = Me.GUID Then

                    GUIDCentrale = CT.GUID
                    Return True

                End If

            End If

        Next

        Return False

    End Function

    ''' <summary>
    ''' Same pattern, but solar systems are filtered by boolServoH.
    ''' </summary>
    Public Function Utilizzato_Da_Qualche_SolareTermico(ByVal Edificio As Archivi.Edificio.Edificio, Optional ByRef GUIDSolare As String = "") As Boolean

        On Error Resume Next

        GUIDSolare = ""

        For Each UTI As cl_SolareTermico In Edificio.SolariTermici

            If UTI.boolServoH = True Then

                If UTI.GUID_SI_H = Me.GUID Then

                    GUIDSolare = UTI.GUID
                    Return True

                End If

            End If

        Next

        Return False

    End Function

    ''' <summary>
    ''' Also filters by storage type, so callers can check each kind of storage separately.
    ''' </summary>
    Public Function Utilizzato_Da_Qualche_Accumulo(ByVal Edificio As Archivi.Edificio.Edificio, ByVal tipoAccumulo As cl_Accumulo.E_TIPO, Optional ByRef GUIDAccumulo As String = "") As Boolean

        On Error Resume Next

        GUIDAccumulo = ""

        For Each Accumulo As cl_Accumulo In Edificio.Accumuli

            If Accumulo.Tipo = tipoAccumulo Then

                If Accumulo.Serve_H Then

                    If Accumulo.GUID_SI_H = Me.GUID Then

                        GUIDAccumulo = Accumulo.GUID
                        Return True

                    End If

                End If

            End If

        Next

        Return False

    End Function

    ''' <summary>
    ''' Returns 1 (no reduction) unless three conditions hold: the project optimizes polyvalent
    ''' calculations, this system is polyvalent, and it is not hydronic.
    ''' </summary>
    Public Function RiduzioneBiomassaPolivalente(ByVal edificio As Archivi.Edificio.Edificio, ByVal progetto As clProgetto) As Single

        On Error Resume Next

        If Not progetto.OttimizzaCalcoloPolivalenti Then

            Return 1.0

        End If

        If Not Me.Polivalente Then

            Return 1.0

        End If

        If Me.IsIdronico Then

            Return 1.0

        End If

        Dim ContemporaneitaBiomassa As Boolean = False

        Dim CT_H As cl_CentraleTermica

        ' Only an active plant linked to this system through GUID_SI_H is considered. If no such
        ' plant exists, the factor stays 1.
        CT_H = edificio.Get_CentraliTermiche_Attive(progetto).Find_By_GUID_SI_H(Me.GUID)

        If CT_H IsNot Nothing Then

            ' Loads the generator input into CT_H only when it has none yet, so calling this
            ' function can change that plant object's state.
            If CT_H.generatori_XML Is Nothing Then
                CT_H.Carica_INPUT_Generatori(edificio, progetto, progetto.folderTemp)
            End If

            For Each gen As clGeneratoreBase_XML In CT_H.generatori_XML

                ' One biomass generator is enough to apply the reduction, so the loop stops at the
                ' first one it finds.
                If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then

                    ContemporaneitaBiomassa = True
                    Exit For

                End If

            Next

        End If

        CT_H = Nothing

        ' For example, a linked plant with a biomass generator gives 0.3 under manual control and
        ' 0.5 under automatic control. Any other TipoPolivalente value falls through to 1.
        If ContemporaneitaBiomassa Then

            Select Case Me.TipoPolivalente

                Case cl_SistemaImpiantistico_H.E_TIPO_POLIVALENTE.ControlloManuale
                    Return 0.3

                Case cl_SistemaImpiantistico_H.E_TIPO_POLIVALENTE.ControlloAutomatico
                    Return 0.5

            End Select

        End If

        Return 1.0

    End Function

#End Region

#Region "Metodi di scrittura nelle proprietà di calcolo"

#End Region

#Region "Serializzazione Xml"

    ''' <summary>
    ''' Reads nothing unless the reader is positioned on SistemaImpiantistico_H. It then reads the
    ''' base fields, the optional Poli and TipoPoli elements, and the two distributions, in the same
    ''' order WriteXml writes them.
    ''' </summary>
    Public Shadows Sub ReadXml(ByVal reader As System.Xml.XmlReader)

        On Error Resume Next

        If reader.Name = "SistemaImpiantistico_H" Then

            reader.ReadStartElement("SistemaImpiantistico_H")

            MyBase.ReadXml(reader)

            If reader.Name = "Poli" Then
                ' The element text is converted implicitly to Boolean. If Poli is absent, WriteXml
                ' skipped it, which means the system is not polyvalent.
                Me.Polivalente = reader.ReadElementString("Poli")
            Else
                Me.Polivalente = False
            End If

            ' If TipoPoli is absent, the current value is kept, which is ControlloManuale on a new
            ' instance.
            If reader.Name = "TipoPoli" Then
                Me.TipoPolivalente = reader.ReadElementString("TipoPoli")
            End If

            Me.DistribuzioneIdronica.ReadXml(reader)

            Me.DistribuzioneAeraulica.ReadXml(reader)

            reader.ReadEndElement()

        End If

    End Sub

    Public Shadows Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

        On Error Resume Next

        writer.WriteStartElement("SistemaImpiantistico_H")

        MyBase.WriteXml(writer)

        ' Poli and TipoPoli are written only for polyvalent systems. CStr writes the Boolean as
        ' True and the enum as its numeric value, 0 or 1, and ReadXml converts both back.
        If Me.Polivalente Then
            writer.WriteElementString("Poli", CStr(Me.Polivalente))
            writer.WriteElementString("TipoPoli", CStr(Me.TipoPolivalente))

        End If

        Me.DistribuzioneIdronica.WriteXml(writer)

        Me.DistribuzioneAeraulica.WriteXml(writer)

        writer.WriteEndElement()

    End Sub

#End Region

#Region "Enumeratori - Proprietà"

    Public Enum E_TIPO_POLIVALENTE As Integer
        ControlloManuale = 0
        ControlloAutomatico = 1
    End Enum

#End Region

#Region "Copia oggetto"

    Public Function Clone() As Object Implements System.ICloneable.Clone

        On Error Resume Next

        ' The copy is delegated to the shared serializer's Clone, with this exact type. If that
        ' call fails, the error is skipped and the function returns Nothing.
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(cl_SistemaImpiantistico_H))

    End Function

#End Region

#Region "Metodi di Override"

    Public Overrides Function ToString() As String

        ' Joins Codice and Nome with a hyphen, for example SIH1-Impianto A.
        Return String.Format("{0}-{1}", Me.Codice, Me.Nome)

    End Function

#End Region

End Class
