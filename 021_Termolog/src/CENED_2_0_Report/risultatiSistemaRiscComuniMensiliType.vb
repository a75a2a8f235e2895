' Adds a month number and four optional Double attributes to the shared system attributes, forming
' the monthly record that risultatiSistemaRiscMensiliType extends, as the XmlInclude entry tells
' XmlSerializer. The optional values use the Specified-flag pairing of the base class. mese does
' not, so it is always written.
Imports System.Xml.Serialization

Namespace CENED_2_0_Report

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRiscMensiliType))>  _
Partial Public Class risultatiSistemaRiscComuniMensiliType
    Inherits risultatiSistemaComuniType
    
    ''' <summary>
    ''' Declared here rather than in risultatiSistemaComuniType, as in the Raf and Vent record
    ''' types, so only these monthly types carry mese and each keeps its own field.
    ''' </summary>
    Private meseField As Integer
    
    Private w_ha_dField As Double
    
    Private w_ha_dFieldSpecified As Boolean
    
    Private qha_da1_inField As Double
    
    Private qha_da1_inFieldSpecified As Boolean
    
    Private qha_da1_lsField As Double
    
    Private qha_da1_lsFieldSpecified As Boolean
    
    Private qha_da1_outField As Double
    
    Private qha_da1_outFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_ha_d() As Double
        Get
            Return Me.w_ha_dField
        End Get
        Set
            ' A value set without its flag is dropped: w_ha_d = 3.0 with w_ha_dSpecified False is
            ' not written and reads back as 0.
            Me.w_ha_dField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_ha_dSpecified() As Boolean
        Get
            Return Me.w_ha_dFieldSpecified
        End Get
        Set
            Me.w_ha_dFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qha_da1_in() As Double
        Get
            ' qha_da1_in here and q_ha_da1_in inherited from risultatiSistemaComuniType are two
            ' separate attributes on the same element, each with its own flag, and nothing keeps
            ' them equal.
            Return Me.qha_da1_inField
        End Get
        Set
            Me.qha_da1_inField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qha_da1_inSpecified() As Boolean
        Get
            Return Me.qha_da1_inFieldSpecified
        End Get
        Set
            Me.qha_da1_inFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qha_da1_ls() As Double
        Get
            Return Me.qha_da1_lsField
        End Get
        Set
            Me.qha_da1_lsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qha_da1_lsSpecified() As Boolean
        Get
            Return Me.qha_da1_lsFieldSpecified
        End Get
        Set
            Me.qha_da1_lsFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qha_da1_out() As Double
        Get
            ' qha_da1_out has no counterpart in the base class. Like the others, it is written
            ' only if qha_da1_outSpecified is True.
            Return Me.qha_da1_outField
        End Get
        Set
            Me.qha_da1_outField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qha_da1_outSpecified() As Boolean
        Get
            Return Me.qha_da1_outFieldSpecified
        End Get
        Set
            Me.qha_da1_outFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
