' Defines the abstract base for the data of one filled-in section of a fire-safety report,
' together with the enumerations those sections use for choices. The choices include
' fire-resistance classes, performance levels, door opening direction and position relative to
' ground. Each Description attribute gives the display text for its member. Subclasses report how
' many fields they have and how many are filled, and supply their own JSON loading, while saving
' to JSON is shared.
Imports LOGICAL_Strumenti.Attributi.Enumeratori.EnumDescription
Imports LOGICAL_Strumenti.Enumeratori
Imports LOGICAL_Strumenti.Utility.Json
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Antincendio
<Serializable()>
<XmlRootAttribute(Namespace:="Relazione")>
Public MustInherit Class CompilazioneSezione

#Region "Enumerativi"

    Public Enum ELEMENTO_PREVISTO
        <Description("Previsto")> Previsto = 0
        <Description("Non previsto")> NonPrevisto = 1
    End Enum

    Public Enum TIPO_PRESTAZIONE_MATERIALI
        <Description("I - Il contributo all’incendio dei materiali non è valutato")> I = 0
        <Description("II - I materiali contribuiscono in modo significativo all’incendio")> II = 1
        <Description("III - I materiali contribuiscono in modo moderato all’incendio")> III = 2
        <Description("IV - I materiali contribuiscono in modo quasi trascurabile all’incendio")> IV = 3
    End Enum

    Public Enum TIPO_PRESTAZIONE_CONTROLLO
        <Description("I - Nessun requisito")> I = 0
        <Description("II - Estinzione di un principio di incendio")> II = 1
        <Description("III - Controllo o estinzione manuale dell’incendio")> III = 2
        <Description("IV - Inibizione, controllo o estinzione dell’incendio con sistemi automatici estesi a porzioni di attività")> IV = 3
        <Description("V - Inibizione, controllo o estinzione dell’incendio con sistemi automatici estesi a tutta l’attività")> V = 4
    End Enum

    Public Enum TIPO_EI
        <Description("EI 15")> EI_15 = 0
        <Description("EI 30")> EI_30 = 1
        <Description("EI 45")> EI_45 = 2
        <Description("EI 60")> EI_60 = 3
        <Description("EI 90")> EI_90 = 4
        <Description("EI 120")> EI_120 = 5
    End Enum

    ''' <summary>
    ''' Explicit values fix each member's integer, so a member inserted between others does not
    ''' shift the existing numbers.
    ''' </summary>
    Public Enum TIPO_REI
        <Description("REI/EI 15")> REI_15 = 0
        <Description("REI/EI 30")> REI_30 = 1
        <Description("REI/EI 45")> REI_45 = 2
        <Description("REI/EI 60")> REI_60 = 3
        <Description("REI/EI 90")> REI_90 = 4
        <Description("REI/EI 120")> REI_120 = 5
        ' Named by the section forms of 007 (an earlier list), with their own new numbers.
        <System.ComponentModel.Browsable(False)> NC = 6
        ''' <summary>
        ''' Like NC, it is hidden with Browsable(False) and has no Description, which sets these two
        ''' apart from the classes 0 to 5.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> REI_NESSUNO = 7
    End Enum

    Public Enum TIPO_R
        <Description("R 15")> R_15 = 0
        <Description("R 30")> R_30 = 1
        <Description("R 45")> R_45 = 2
        <Description("R 60")> R_60 = 3
        <Description("R 90")> R_90 = 4
        <Description("R 120")> R_120 = 5
    End Enum

    Public Enum TIPO_RREI
        <Description("R/REI/EI 15")> REI_15 = 0
        <Description("R/REI/EI 30")> REI_30 = 1
        <Description("R/REI/EI 45")> REI_45 = 2
        <Description("R/REI/EI 60")> REI_60 = 3
        <Description("R/REI/EI 90")> REI_90 = 4
        <Description("R/REI/EI 120")> REI_120 = 5
    End Enum

    Public Enum TIPO_SENSO_APERTURA
        <Description("Apribile verso l'esterno")> Esterno = 0
        <Description("Apribile verso l'interno")> Interno = 1
    End Enum

    Public Enum TIPO_UBICAZIONE_ESTERNO
        <Description("Fuori terra")> Fuori = 0
        <Description("Seminterrati")> Seminterrati = 1
        <Description("Interrati di tipo A")> Interrati = 2
    End Enum

#End Region

#Region "Proprietà"

    ''' <summary>
    ''' Together with CountCampiCompilati it gives the section's filled-to-total ratio, for example
    ''' 4 filled of 10.
    ''' </summary>
    Public MustOverride ReadOnly Property CountCampi() As UInteger

    Public MustOverride ReadOnly Property CountCampiCompilati() As UInteger

#End Region

#Region "Costruttori"

    ''' <summary>
    ''' Protected, so instances exist only through subclasses.
    ''' </summary>
    Protected Sub New()


    End Sub

#End Region

#Region "Funzioni"

#Region "Json"

    ''' <summary>
    ''' Saving is shared, while reading back is left to each subclass's FromJSON.
    ''' </summary>
    Public Function ToJSON() As String
        Return Json.Serialize(Me)
    End Function

    Public MustOverride Sub FromJSON(json As String)

#End Region

#End Region

End Class
End Namespace
