' Serializable data classes for typeUTA: a root record with a description, three Boolean switches,
' one Decimal and a typeUTARisultati block. That block holds an array of typeUTARisultatiMese and
' one typeUTARisultatiValoriAnnuali. Each property stores or returns its private field through the
' implicit value parameter of Set, so XmlSerializer moves data straight between elements and
' fields with no checks. Unlike the circuit classes, the results use their own two types instead
' of typeRisultatiSottosistema, although both carry the same fabbisogno and energiaElettrica pair.
' The nested result classes are anonymous XML types, so only the mese and valoriAnnuali element
' names identify them in the document.
Imports System
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace SACE2016
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Partial Public Class typeUTA
    
    Private descrizioneField As String
    
    ''' <summary>
    ''' Independent of efficienzaRecuperatore: nothing here zeroes the efficiency when this is
    ''' False, so readers must check the flag themselves.
    ''' </summary>
    Private recuperatoreField As Boolean
    
    ''' <summary>
    ''' Written in invariant decimal form; with no Specified flag, it is always present in the
    ''' output, even as 0.
    ''' </summary>
    Private efficienzaRecuperatoreField As Decimal
    
    ''' <summary>
    ''' umidificatore and deumidificatore are separate flags, so both True or both False are stored
    ''' as given.
    ''' </summary>
    Private umidificatoreField As Boolean
    
    Private deumidificatoreField As Boolean
    
    ''' <summary>
    ''' Nothing writes no risultati element, and after reading a document without one it stays
    ''' Nothing.
    ''' </summary>
    Private risultatiField As typeUTARisultati
    
    '''<remarks/>
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set
            Me.descrizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property recuperatore() As Boolean
        Get
            Return Me.recuperatoreField
        End Get
        Set
            Me.recuperatoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property efficienzaRecuperatore() As Decimal
        Get
            Return Me.efficienzaRecuperatoreField
        End Get
        Set
            Me.efficienzaRecuperatoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property umidificatore() As Boolean
        Get
            Return Me.umidificatoreField
        End Get
        Set
            Me.umidificatoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property deumidificatore() As Boolean
        Get
            Return Me.deumidificatoreField
        End Get
        Set
            Me.deumidificatoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property risultati() As typeUTARisultati
        Get
            Return Me.risultatiField
        End Get
        Set
            Me.risultatiField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Partial Public Class typeUTARisultati
    
    ''' <summary>
    ''' Each element becomes a mese item, and the count is not checked against anything.
    ''' </summary>
    Private valoriMensiliField() As typeUTARisultatiMese
    
    ''' <summary>
    ''' A separate type from typeUTARisultatiMese despite the matching members, so a monthly entry
    ''' cannot be assigned here without copying its two values.
    ''' </summary>
    Private valoriAnnualiField As typeUTARisultatiValoriAnnuali
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=false)>  _
    Public Property valoriMensili() As typeUTARisultatiMese()
        Get
            Return Me.valoriMensiliField
        End Get
        Set
            Me.valoriMensiliField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property valoriAnnuali() As typeUTARisultatiValoriAnnuali
        Get
            Return Me.valoriAnnualiField
        End Get
        Set
            Me.valoriAnnualiField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Partial Public Class typeUTARisultatiMese
    
    ''' <summary>
    ''' Both monthly values are plain Decimals with no Specified flag, so a missing element reads as
    ''' 0.
    ''' </summary>
    Private fabbisognoField As Decimal
    
    Private energiaElettricaField As Decimal
    
    '''<remarks/>
    Public Property fabbisogno() As Decimal
        Get
            Return Me.fabbisognoField
        End Get
        Set
            Me.fabbisognoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property energiaElettrica() As Decimal
        Get
            Return Me.energiaElettricaField
        End Get
        Set
            Me.energiaElettricaField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Partial Public Class typeUTARisultatiValoriAnnuali
    
    ''' <summary>
    ''' Not computed from the monthly entries here: three months with fabbisogno 10, 20 and 30 leave
    ''' this at whatever was set or read, not 60.
    ''' </summary>
    Private fabbisognoField As Decimal
    
    Private energiaElettricaField As Decimal
    
    '''<remarks/>
    Public Property fabbisogno() As Decimal
        Get
            Return Me.fabbisognoField
        End Get
        Set
            Me.fabbisognoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property energiaElettrica() As Decimal
        Get
            Return Me.energiaElettricaField
        End Get
        Set
            Me.energiaElettricaField = value
        End Set
    End Property
End Class
End Namespace
