Imports System.Xml.Serialization
<Serializable()> _
<XmlRoot("VerificaUMedia")> _
Public Class VerificaUMedia
    <XmlElement("x1")> _
    Public Verifica_Verticali_Opache As VerificaU

    <XmlElement("x2")> _
    Public Verifica_Orizzontali_Opache_Pavimento As VerificaU

    <XmlElement("x3")> _
    Public Verifica_Verticali_Orizzontali_Opache_Copertura As VerificaU

    <XmlElement("x4")> _
    Public Verifica_Verticali_Serramenti As VerificaU

    <XmlElement("x5")> _
    Public Verifica_Verticali_Orizzontali_Opache_ZNR As VerificaU

    <XmlElement("x6")> _
    Public Verifica_Verticali_Chiusure As VerificaU

    <Serializable()> _
<XmlRoot("VerificaU")> _
    Public Class VerificaU
        <XmlAttribute("x1")> _
        Public Descrizione As String

        <XmlElement("x2")> _
        Public Strutture As List(Of Struttura_VerificaU)

        <XmlElement("x3")> _
        Public Ponti As List(Of Struttura_VerificaU)

        <XmlAttribute("x4")> _
        Public SommatoriaA As Single

        <XmlAttribute("x5")> _
        Public SommatoriaStrutture As Single

        <XmlAttribute("x6")> _
        Public SommatoriaPonti As Single

        <XmlAttribute("x7")> _
        Public U As Single

        <XmlAttribute("x8")> _
        Public Ulimite As Single

        <XmlAttribute("x9")> _
        Public Verifica As String

        <XmlAttribute("x10")> _
        Public VerificaDiLegge_Richiesta As Boolean

        ''' <summary>
        ''' Default indexer that returns the first row in Strutture whose ID and VersoDisp both
        ''' match. It returns Nothing when the list is Nothing or empty, and also when nothing
        ''' matches, because List.Find then returns Nothing.
        ''' </summary>
        Default Public ReadOnly Property Struttura(ByVal id As Integer, ByVal verso As String) As Struttura_VerificaU
            Get
                If Strutture Is Nothing OrElse Strutture.Count = 0 Then
                    Struttura = Nothing
                Else
                    Return Strutture.Find(Function(x) x.ID = id AndAlso x.VersoDisp = verso)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Works like the indexer over Ponti, but U must also be exactly equal as a Single. A value
        ''' that differs only by rounding finds nothing.
        ''' </summary>
        Public ReadOnly Property Ponte(ByVal id As Integer, ByVal verso As String, ByVal u As Single) As Struttura_VerificaU
            Get
                If Ponti Is Nothing OrElse Ponti.Count = 0 Then
                    Ponte = Nothing
                Else
                    Return Ponti.Find(Function(x) x.ID = id AndAlso x.VersoDisp = verso AndAlso x.U = u)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Adds the two sums and rounds to 2 decimals. For example, 10.123 plus 2.004 gives 12.127,
        ''' which becomes 12.13.
        ''' </summary>
        Public ReadOnly Property UperA As Single
            Get
                UperA = Math.Round(SommatoriaStrutture + SommatoriaPonti, 2)  'per standard
            End Get
        End Property

        ''' <summary>
        ''' On Error Resume Next makes any failing step fall through to the next one. Lists are
        ''' replaced with empty ones only when they already exist, so a list that was Nothing stays
        ''' Nothing.
        ''' </summary>
        Public Sub Clear()
            On Error Resume Next
            If Strutture IsNot Nothing Then
                Strutture = New List(Of Struttura_VerificaU)
            End If
            If Ponti IsNot Nothing Then
                Ponti = New List(Of Struttura_VerificaU)
            End If
            SommatoriaA = 0
            SommatoriaStrutture = 0
            SommatoriaPonti = 0
            U = 0
            Ulimite = 0
            Verifica = "-"
            VerificaDiLegge_Richiesta = False
        End Sub

    End Class


 

    ''' <summary>
    ''' Adds the Strutture counts of five groups, leaving out Verifica_Verticali_Chiusure. Any group
    ''' that is set must have a non-Nothing Strutture list, because Count is read without a check.
    ''' </summary>
    Public ReadOnly Property CountStrutture As Integer
        Get
            Dim c As Integer = 0
            If Verifica_Verticali_Opache IsNot Nothing Then
                c += Verifica_Verticali_Opache.Strutture.Count
            End If
            If Verifica_Orizzontali_Opache_Pavimento IsNot Nothing Then
                c += Verifica_Orizzontali_Opache_Pavimento.Strutture.Count
            End If
            If Verifica_Verticali_Orizzontali_Opache_Copertura IsNot Nothing Then
                c += Verifica_Verticali_Orizzontali_Opache_Copertura.Strutture.Count
            End If
            If Verifica_Verticali_Serramenti IsNot Nothing Then
                c += Verifica_Verticali_Serramenti.Strutture.Count
            End If
            If Verifica_Verticali_Orizzontali_Opache_ZNR IsNot Nothing Then
                c += Verifica_Verticali_Orizzontali_Opache_ZNR.Strutture.Count
            End If
            Return c
        End Get
    End Property
    <Serializable()> _
<XmlRoot("Struttura_VerificaU")> _
    Public Class Struttura_VerificaU
        <XmlAttribute("x1")> _
        Public ID As Integer

        <XmlAttribute("x2")> _
        Public Nome As String

        <XmlAttribute("x3")> _
        Public Tipo As String

        <XmlAttribute("x4")> _
        Public Verso As TERMOLOG.Archivi.ClGlobal.E_VERSO

        <XmlAttribute("x5")> _
        Public VersoDisp As String

        <XmlAttribute("x6")> _
        Public U As Single

        <XmlAttribute("x7")> _
        Public Area As Single

        <XmlAttribute("x8")> _
        Public Btrx As Single

        ''' <summary>
        ''' Parameterless constructor, which XmlSerializer needs to rebuild rows from XML.
        ''' </summary>
        Sub New()

        End Sub
        ''' <summary>
        ''' Copies a project structure into a row. VersoDisp stays Nothing for the ZNR verso. U is
        ''' .Uw for VETRO and .U otherwise, but the isolante flag then overrides both with .U / 1.3,
        ''' so 0.65 becomes 0.5. Btrx is set to 1, and Area stays 0 until the caller sets it.
        ''' </summary>
        Sub New(struttura As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE, conIsolanteOIntercapedine As Boolean)
            With struttura
                ID = .id
                Nome = .Nome
                Tipo = Archivi.Globale.GetEnumDescription(.Tipo)
                Verso = .versoEnum
                If .versoEnum <> Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then
                    VersoDisp = .verso
                End If
                U = .U
                If .Tipo = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.VETRO Then _
                    U = .Uw
                If conIsolanteOIntercapedine Then
                    U = .U / 1.3
                End If
                Btrx = 1
            End With
        End Sub
        ''' <summary>
        ''' True only when Verso equals the ZNR enum value, whatever VersoDisp holds.
        ''' </summary>
        Public ReadOnly Property VersoZNR As Boolean
            Get
                VersoZNR = Verso = Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
            End Get
        End Property

        ''' <summary>
        ''' Rounds to 3 decimals before formatting. N3 uses the current culture's separators.
        ''' </summary>
        Public ReadOnly Property U_ToString As String
            Get
                U_ToString = Math.Round(U, 3).ToString("N3")  'per standard
            End Get
        End Property


        Public ReadOnly Property Area_ToString As String
            Get
                Area_ToString = Math.Round(Area, 2).ToString("N2")
            End Get
        End Property

        ''' <summary>
        ''' Multiplies U, Area and Btrx, then rounds to 2 decimals. For example, U 0.5 times Area
        ''' 12.4 times Btrx 1 gives 6.2.
        ''' </summary>
        Public ReadOnly Property UperA As Single
            Get
                UperA = Math.Round(U * Area * Btrx, 2)
            End Get
        End Property

        ''' <summary>
        ''' Builds "Nome verso VersoDisp" from a lowercased resource string. For ZNR rows VersoDisp
        ''' is Nothing, so the text ends after the resource word and a space.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Format("{0} {1} {2}", Nome, My.Resources.Verso.ToLower, VersoDisp)
        End Function

    End Class

End Class
