' Holds serialization classes whose elements sit in one fixed XML namespace and which carry no
' XmlRoot attribute. Cert2016DatiCalcoloComponenti holds wrapped lists of stratigrafia and vetrata
' items. Each stratigrafia has an identificativo, a Decimal conduttanza and a wrapped list of
' strato items. Cert2016DatiCalcoloAltriAmbientiConfinanti holds two wrapped lists whose items are
' both named ambiente. Accessors only pass values through to fields for XmlSerializer.
Imports Termolog
Imports System.Xml.Serialization

Namespace Global.Termolog.SACE2016
<Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://simatica.it/SaCe")>
Public Class Cert2016DatiCalcoloComponenti

    ' Variabili Lista Stratigrafie
    Private listaStratigrafieField() As Cert2016DatiCalcoloComponentiStratigrafia

    ' Variabili Lista Vetrate
    Private listaVetrateField() As typeComponentiVetrata

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Wrapped list: a listaStratigrafie element with one stratigrafia child per item. A Nothing
    ''' array writes no wrapper, while an empty array writes an empty one.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("stratigrafia", IsNullable:=False)>
    Public Property listaStratigrafie() As Cert2016DatiCalcoloComponentiStratigrafia()
        Get
            Return Me.listaStratigrafieField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloComponentiStratigrafia())
            Me.listaStratigrafieField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayItemAttribute("vetrata", IsNullable:=False)>
    Public Property listaVetrate() As typeComponentiVetrata()
        Get
            Return Me.listaVetrateField
        End Get
        Set(ByVal value As typeComponentiVetrata())
            Me.listaVetrateField = value
        End Set
    End Property
End Class

<Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://simatica.it/SaCe")>
Public Class Cert2016DatiCalcoloComponentiStratigrafia

    ' Variabili Stratigrafia
    Private identificativoField As typeIdentificativo
    ''' <summary>
    ''' Decimal, unlike the text values elsewhere. As a value type with no Specified companion it is
    ''' always written, as 0 when never set. When reading, its text must parse as a decimal or
    ''' deserialization fails.
    ''' </summary>
    Private conduttanzaField As Decimal
    Private listaStratiField() As typeStrato

    Public Sub New()
        MyBase.New()
    End Sub
    Public Property identificativo() As typeIdentificativo
        Get
            Return Me.identificativoField
        End Get
        Set(ByVal value As typeIdentificativo)
            Me.identificativoField = value
        End Set
    End Property

    Public Property conduttanza() As Decimal
        Get
            Return Me.conduttanzaField
        End Get
        Set(ByVal value As Decimal)
            Me.conduttanzaField = value
        End Set
    End Property

    ''' <summary>
    ''' Wrapped listaStrati element, one strato child per item, in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("strato", IsNullable:=False)>
    Public Property listaStrati() As typeStrato()
        Get
            Return Me.listaStratiField
        End Get
        Set(ByVal value As typeStrato())
            Me.listaStratiField = value
        End Set
    End Property

End Class

<Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://simatica.it/SaCe")>
Public Class Cert2016DatiCalcoloAltriAmbientiConfinanti

    'Variabili Ambienti Non Climatizzati
    Private ambientiNonClimatizzatiField() As typeAmbientiNonClimatizzati

    'Variabili Ambienti Climatizzati
    Private ambientiClimatizzatiField() As typeAmbienteClimatizzato

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Both lists name their items ambiente. The wrapper element alone decides whether an item
    ''' becomes typeAmbientiNonClimatizzati or typeAmbienteClimatizzato.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ambiente", IsNullable:=False)>
    Public Property ambientiNonClimatizzati() As typeAmbientiNonClimatizzati()
        Get
            Return Me.ambientiNonClimatizzatiField
        End Get
        Set(ByVal value As typeAmbientiNonClimatizzati())
            Me.ambientiNonClimatizzatiField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayItemAttribute("ambiente", IsNullable:=False)>
    Public Property ambientiClimatizzati() As typeAmbienteClimatizzato()
        Get
            Return Me.ambientiClimatizzatiField
        End Get
        Set(ByVal value As typeAmbienteClimatizzato())
            Me.ambientiClimatizzatiField = value
        End Set
    End Property

End Class

'Fine Serializzazione Sace2016

End Namespace
