' Serializable data class for typeZonaVentilation. It holds an identificativo reference, a
' meccanica flag, flow and temperature Decimals, two Byte codes, n50 and a
' typeValoriMensiliAnnuale fabbisogno block. Every property is a pass-through to its field, so
' XmlSerializer maps elements to fields by property name and no value is checked or derived. No
' member has a Specified flag, so all value-type members are written even when they hold 0.
Imports System.Xml.Serialization

Namespace SACE2016
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)> _
Partial Public Class typeZonaVentilation

    Private identificativoField As typeIdentificativo

    ''' <summary>
    ''' Stored independently of the flow values, so portataAriaImmissione and portataAriaEstrazione
    ''' are kept even when this is False.
    ''' </summary>
    Private meccanicaField As Boolean

    Private portataAriaImmissioneField As Decimal

    Private temperaturaImmissioneField As Decimal

    Private portataAriaEstrazioneField As Decimal

    ''' <summary>
    ''' facciateEsposte and permeabilitaInvolucro are Byte codes; out-of-range XML fails
    ''' deserialization with InvalidOperationException.
    ''' </summary>
    Private facciateEsposteField As Byte

    Private permeabilitaInvolucroField As Byte

    ''' <summary>
    ''' Not derived from permeabilitaInvolucro or any other member here, so both are kept as
    ''' supplied.
    ''' </summary>
    Private n50Field As Decimal

    ''' <summary>
    ''' Nothing omits the fabbisogno element; its content is serialized by typeValoriMensiliAnnuale.
    ''' </summary>
    Private fabbisognoField As typeValoriMensiliAnnuale

    ''' <remarks/>
    Public Property identificativo() As typeIdentificativo
        Get
            Return Me.identificativoField
        End Get
        Set(value As typeIdentificativo)
            Me.identificativoField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property meccanica() As Boolean
        Get
            Return Me.meccanicaField
        End Get
        Set(value As Boolean)
            Me.meccanicaField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property portataAriaImmissione() As Decimal
        Get
            Return Me.portataAriaImmissioneField
        End Get
        Set(value As Decimal)
            Me.portataAriaImmissioneField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property temperaturaImmissione() As Decimal
        Get
            Return Me.temperaturaImmissioneField
        End Get
        Set(value As Decimal)
            Me.temperaturaImmissioneField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property portataAriaEstrazione() As Decimal
        Get
            Return Me.portataAriaEstrazioneField
        End Get
        Set(value As Decimal)
            Me.portataAriaEstrazioneField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property facciateEsposte() As Byte
        Get
            Return Me.facciateEsposteField
        End Get
        Set(value As Byte)
            Me.facciateEsposteField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property permeabilitaInvolucro() As Byte
        Get
            Return Me.permeabilitaInvolucroField
        End Get
        Set(value As Byte)
            Me.permeabilitaInvolucroField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property n50() As Decimal
        Get
            Return Me.n50Field
        End Get
        Set(value As Decimal)
            Me.n50Field = value
        End Set
    End Property

    ''' <remarks/>
    Public Property fabbisogno() As typeValoriMensiliAnnuale
        Get
            Return Me.fabbisognoField
        End Get
        Set(value As typeValoriMensiliAnnuale)
            Me.fabbisognoField = value
        End Set
    End Property
End Class
End Namespace
