' Builds a serializable three-level summary of dispersing surface areas: a root of units, each
' unit holding rooms, each room holding dispersion entries copied from project dispersion objects.
' Areas roll up by summation at every level, either in total or filtered by direction, with the
' direction compared only at the leaf entries. XML names are shortened to x1, x2 and so on, so
' changing them changes the stored format.
Imports TERMOLOG.Archivi
Imports System.Xml.Serialization

<Serializable()>
<XmlRoot("CalcoloSupDisp")>
Public Class CalcoloSupDisp
    <XmlElement("x1")>
    Public UI As List(Of SupUI)


    Public ReadOnly Property AreaTotale As Single
        Get
            ' Sum throws if UI is Nothing, so the list must be assigned before any total is read;
            ' the same holds for Locali and Dispersioni below.
            Return UI.Sum(Function(x) x.AreaTotale)
        End Get
    End Property


    ''' <summary>
    ''' Default indexer: calcolo(verso) adds up the area of matching entries across every unit and
    ''' room, and directions with no entries give 0.
    ''' </summary>
    Default Public ReadOnly Property AreaPerVerso(Verso As ClGlobal.E_VERSO) As Single
        Get
            Return UI.Sum(Function(x) x(Verso))
        End Get
    End Property

    <Serializable()>
    <XmlRoot("SupUI")>
    Public Class SupUI
        <XmlAttribute("x1")>
        Public Nome As String
        <XmlElement("x2")>
        Public Locali As List(Of SupLocale)


        Public ReadOnly Property AreaTotale As Single
            Get
                Return Locali.Sum(Function(x) x.AreaTotale)
            End Get
        End Property


        Default Public ReadOnly Property AreaPerVerso(Verso As ClGlobal.E_VERSO) As Single
            Get
                Return Locali.Sum(Function(x) x(Verso))
            End Get
        End Property
    End Class

    <Serializable()>
    <XmlRoot("SupLocale")>
    Public Class SupLocale
        <XmlAttribute("x1")>
        Public Nome As String
        <XmlAttribute("x2")>
        Public ZR As String

        <XmlElement("x3")>
        Public Dispersioni As List(Of Dispersione_CalcoloSup)


        Public ReadOnly Property AreaTotale As Single
            Get
                Return Dispersioni.Sum(Function(x) x.Area)
            End Get
        End Property


        Default Public ReadOnly Property AreaPerVerso(Verso As ClGlobal.E_VERSO) As Single
            Get
                ' Only this level filters by direction; the levels above just add up these
                ' per-room results.
                Return Dispersioni.Where(Function(x) x.Verso = Verso).Sum(Function(x) x.Area)
            End Get
        End Property

    End Class

    <Serializable()>
    <XmlRoot("Dispersione_CalcoloSup")>
    Public Class Dispersione_CalcoloSup
        <XmlAttribute("x1")>
        Public Codice As String
        <XmlAttribute("x2")>
        Public Nome As String
        <XmlAttribute("x3")>
        Public Tipo As String
        <XmlAttribute("x4")>
        Public Verso As ClGlobal.E_VERSO
        <XmlAttribute("x5")>
        Public VersoDisp As String
        <XmlAttribute("x6")>
        Public Orientamento As String
        <XmlAttribute("x7")>
        Public U As Single
        <XmlAttribute("x8")>
        Public Area As Single


        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor to rebuild entries when reading.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Tipo and Verso come from the structure found in the global project's properties by type
        ''' and ID, so that project must be loaded first; VersoDisp keeps the dispersion's own text.
        ''' </summary>
        Public Sub New(disp As Edificio.clDispersione_11300)
            With disp
                Codice = .Codice
                Nome = .nome
                Orientamento = .Direzione

                ' U is rounded to three decimals here, so 0.34567 becomes 0.346, while Area stays
                ' unrounded until Area_ToString.
                U = Math.Round(.U, 3)
                Area = .AreaNetta

                Dim strutt As clProprietaProgetto.STRUTTURA_STRUTTURE = ClGlobal.prog.IstanzaProprieta.GetStruttura(.tipoStrutt, .IDStruttura)
                Tipo = clProprietaProgetto.Stringa_TipologiaStruttura(strutt)
                Verso = strutt.versoEnum
                VersoDisp = .Verso
            End With
        End Sub

        Public ReadOnly Property VersoZNR As Boolean
            Get
                Return Verso = ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
            End Get
        End Property

        Public ReadOnly Property U_ToString As String
            Get
                Return Math.Round(U, 3).ToString("N3")
            End Get
        End Property

        Public ReadOnly Property Area_ToString As String
            Get
                Return Math.Round(Area, 2).ToString("N2")
            End Get
        End Property

    End Class

End Class
