' Adds a month number and five optional Double attributes to the shared system attributes, forming
' the monthly record type that risultatiSistemaRafMensiliType extends. The XmlInclude entry lets
' XmlSerializer handle that derived type wherever this one is declared. None of the properties
' checks its input. The optional values follow the Specified-flag pairing of the base class, so
' each is written only when its flag is True.
Imports System.Xml.Serialization

Namespace CENED_2_0_Report

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRafMensiliType))>  _
Partial Public Class risultatiSistemaRafComuniMensiliType
    Inherits risultatiSistemaComuniType
    
    ''' <summary>
    ''' mese has no Specified partner, so XmlSerializer always writes it. A record whose month was
    ''' never set is written with mese="0".
    ''' </summary>
    Private meseField As Integer
    
    Private qca_da1_inField As Double
    
    Private qca_da1_inFieldSpecified As Boolean
    
    Private qca_da1_outField As Double
    
    Private qca_da1_outFieldSpecified As Boolean
    
    Private qca_da1_lsField As Double
    
    Private qca_da1_lsFieldSpecified As Boolean
    
    ''' <summary>
    ''' w_ca_da1 here and wca_da1 in risultatiSistemaRafMensiliType differ only by an underscore,
    ''' yet they become two distinct XML attributes, and a Raf monthly record carries both.
    ''' </summary>
    Private w_ca_da1Field As Double
    
    Private w_ca_da1FieldSpecified As Boolean
    
    Private w_ca_dField As Double
    
    Private w_ca_dFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            ' Any Integer is accepted. Nothing here limits the month to a calendar range, so 13 or
            ' -1 would be stored and written.
            Me.meseField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qca_da1_in() As Double
        Get
            ' Reading an element that lacks qca_da1_in leaves this at 0 and qca_da1_inSpecified
            ' False. With qca_da1_in="7" they become 7 and True.
            Return Me.qca_da1_inField
        End Get
        Set
            Me.qca_da1_inField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qca_da1_inSpecified() As Boolean
        Get
            Return Me.qca_da1_inFieldSpecified
        End Get
        Set
            Me.qca_da1_inFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qca_da1_out() As Double
        Get
            Return Me.qca_da1_outField
        End Get
        Set
            Me.qca_da1_outField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qca_da1_outSpecified() As Boolean
        Get
            Return Me.qca_da1_outFieldSpecified
        End Get
        Set
            Me.qca_da1_outFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qca_da1_ls() As Double
        Get
            Return Me.qca_da1_lsField
        End Get
        Set
            Me.qca_da1_lsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qca_da1_lsSpecified() As Boolean
        Get
            Return Me.qca_da1_lsFieldSpecified
        End Get
        Set
            Me.qca_da1_lsFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_ca_da1() As Double
        Get
            Return Me.w_ca_da1Field
        End Get
        Set
            Me.w_ca_da1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_ca_da1Specified() As Boolean
        Get
            Return Me.w_ca_da1FieldSpecified
        End Get
        Set
            Me.w_ca_da1FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_ca_d() As Double
        Get
            ' w_ca_d and w_ca_da1 are independent attributes with separate flags, and neither is
            ' computed from the other here.
            Return Me.w_ca_dField
        End Get
        Set
            Me.w_ca_dField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_ca_dSpecified() As Boolean
        Get
            Return Me.w_ca_dFieldSpecified
        End Get
        Set
            Me.w_ca_dFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
