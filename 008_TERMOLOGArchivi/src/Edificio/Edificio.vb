Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ElementiGrafici.Edificio
Imports TERMOLOG.Archivi.Elementi


#Disable Warning BC42016 ' Conversione implicita "Double" a "Single".

Namespace Edificio



  <Serializable(),
  XmlRoot("Edificio")>
  Partial Public Class Edificio
    Implements IXmlSerializable
    Implements ICloneable

#Region "MOTORE FISICA"
    ''' <summary>
    ''' The class implements IXmlSerializable, so XmlSerializer calls this class's own ReadXml and
    ''' WriteXml instead of reflecting over public properties. A property declared here is neither
    ''' saved nor loaded unless those methods handle it. The Dictionary properties below are
    ''' reachable only through that code, because XmlSerializer cannot serialize IDictionary types
    ''' by reflection.
    ''' </summary>
    ''' <summary>
    ''' ICloneable leaves deep or shallow copying to the implementer. The collection properties here
    ''' hold references, so any collection that Clone copies without duplicating stays shared
    ''' between the clone and the source, and an edit to one shows in the other.
    ''' </summary>
    ''' <summary>
    ''' The trailing parentheses make this an array of lists, not a single list. The array and each
    ''' List(Of Segment2D) in it are separate objects, so an element can be Nothing even when the
    ''' array is not. The array length is not fixed here.
    ''' </summary>
#End Region
#Region "SUNCHART"
    ''' <summary>
    ''' Color is a structure, so an unassigned value is Color.Empty, not Black. Its ToArgb() is 0,
    ''' alpha included, so it draws as fully transparent.
    ''' </summary>
#End Region
#Region "DIME"
    ''' <summary>
    ''' Warning BC42016 is disabled for this file, so a Double assigned to any Single property here
    ''' (angle, grid, offsets, scale, sun chart) is narrowed with no warning. Only about 7
    ''' significant digits survive: 0.1 is held as 0.100000001490116.
    ''' </summary>
#End Region
#Region "CORE"


#End Region
#Region "Disegno_Edificio"

#End Region
#Region "14"
    ' DIAGNOSI'



#End Region
#Region "APE"

    Private Const cLayerLocali As String = "Locali"
    Private Const cLayerFinestre As String = "Finestre"


#End Region

#Region "UNI10169"
#End Region
#Region "DIAGNOSI_ENERGETICA"
#End Region


#Region "Variabili XML"


#End Region

  End Class
End Namespace
