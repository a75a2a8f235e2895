' Holds a project's ground data as an XML-serializable record, along with the superbonus
' beneficiary enumeration. Two helpers turn superbonus values into Italian text through plain
' Select Case tables rather than by reading attributes. Both return an empty string for any value
' they do not list.
Option Explicit On

Imports Newtonsoft.Json
Imports LOGICAL.ArchivioBase

Imports System.ComponentModel
Imports System.Xml.Serialization

Imports TERMOLOG.Archivi.Servizi.geo
Imports TERMOLOG.Archivi.Strutture
Imports TERMOLOG.Archivi.Servizi.txt

''' <summary>
''' Il Progetto 
''' </summary>
Partial Public Class clProgetto

    ''' <summary>
    ''' XmlSerializer writes this record under a Terreno element with each field under a short name
    ''' from t1 to t6. XML is read back by those names, so renaming t1 to t6 breaks existing data,
    ''' while renaming the fields does not.
    ''' </summary>
    <Serializable>
    <XmlRoot("Terreno")>
    Public Class clTerreno
        <XmlAttribute("t1")>
        Public lambda_g As Double
        <XmlAttribute("t2")>
        Public rho_g As Double
        <XmlAttribute("t3")>
        Public c_g As Double
        ''' <summary>
        ''' This field is serialized by member name. Renaming an E_TIPO_TERRENO member makes XML
        ''' holding the old name fail to deserialize, while reordering members leaves it readable.
        ''' </summary>
        <XmlAttribute("t4")>
        Public tipologiaTerreno As clProgetto.E_TIPO_TERRENO
        <XmlAttribute("t5")>
        Public x As Double
        ''' <summary>
        ''' The array has twelve elements, indices 0 to 11. As an XmlElement array, each value is
        ''' written as its own t6 element with no wrapping element.
        ''' </summary>
        <XmlElement("t6")>
        Public theta_g(11) As Double
    End Class


#Region "SuperBonus"

    ''' <summary>
    ''' Implicit values run from CONDOMINIO = 0 to Sportive = 6. The Description texts repeat what
    ''' SuperBonus_TipoDaEnumAString returns.
    ''' </summary>
    Public Enum E_TIPO_SUPERBONUS
        <Description("Condominio")>
        CONDOMINIO
        <Description("Edificio unifamiliare (soggetto IRPEF)")>
        Unifamiliare
        <Description("Unità immobiliari in edifici plurifamiliari, funzionalmente indipendenti e con uno o più accessi autonomi dall'esterno")>
        PlurifamiliariIndipendenti
        <Description("IACP")>
        IACP
        <Description("Cooperativa abitativa")>
        COOPERATIVA
        <Description("Organizzazioni non lucrative di utilità sociale, di volontariato e associazioni di promozione sociale")>
        Sociale
        <Description("Associazioni e società sportive dilettantistiche")>
        Sportive
    End Enum

    'Funzioni di utilità per presentare sotto forma di Stringa i valori dei vari campi superbonus nelle varie classi

    Public Shared Function SuperBonus_TipoDaEnumAString(valore As E_TIPO_SUPERBONUS) As String
        ' The texts are literals equal to the Description attributes, so a change to one must be
        ' copied to the other. A value outside 0 to 6, such as CType(7, E_TIPO_SUPERBONUS),
        ' returns an empty string.
        Select Case valore
            Case clProgetto.E_TIPO_SUPERBONUS.CONDOMINIO
                Return "Condominio"
            Case clProgetto.E_TIPO_SUPERBONUS.Unifamiliare
                Return "Edificio unifamiliare (soggetto IRPEF)"
            Case clProgetto.E_TIPO_SUPERBONUS.PlurifamiliariIndipendenti
                Return "Unità immobiliari in edifici plurifamiliari, funzionalmente indipendenti e con uno o più accessi autonomi dall'esterno"
            Case clProgetto.E_TIPO_SUPERBONUS.IACP
                Return "IACP"
            Case clProgetto.E_TIPO_SUPERBONUS.COOPERATIVA
                Return "Cooperativa abitativa"
            Case clProgetto.E_TIPO_SUPERBONUS.Sociale
                Return "Organizzazioni non lucrative di utilità sociale, di volontariato e associazioni di promozione sociale" 'ONLUS
            Case clProgetto.E_TIPO_SUPERBONUS.Sportive
                Return "Associazioni e società sportive dilettantistiche"
            Case Else
                Return ""

        End Select

    End Function
    ''' <summary>
    ''' Only 0, 1 and 2 have a text. Any other value, such as -1 or 3, gives an empty string, the
    ''' same as a blank field.
    ''' </summary>
    Public Shared Function SuperBonus_AutorizzazioneDaIntAString(valore As Integer) As String
        Select Case valore
            Case 0
                Return "Licenza edilizia"
            Case 1
                Return "Concessione in sanatoria"
            Case 2
                Return "Edificio storico senza titolo edilizio"
            Case Else
                Return ""
        End Select
    End Function



#End Region


End Class
