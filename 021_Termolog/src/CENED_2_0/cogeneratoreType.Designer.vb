Namespace CENED_2_0
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class cogeneratoreType
    Inherits generatoreType
    
    Private w_cg_out_nField As Double
    
    Private w_cg_out_minField As Double
    
    Private w_cg_out_minFieldSpecified As Boolean
    
    Private phi_cg_in_nomField As Double
    
    Private phi_cg_in_minField As Double
    
    Private phi_cg_in_minFieldSpecified As Boolean
    
    Private w_aux_obField As Double
    
    Private eta_th_nomField As Double
    
    Private eta_th_nomFieldSpecified As Boolean
    
    Private eta_el_nomField As Double
    
    Private eta_el_nomFieldSpecified As Boolean
    
    Private theta_test_htField As Double
    
    Private theta_test_htFieldSpecified As Boolean
    
    Private theta_test_ltField As Double
    
    Private theta_test_ltFieldSpecified As Boolean
    
    Private eta_cg_th_ht_01Field As Double
    
    Private eta_cg_th_ht_01FieldSpecified As Boolean
    
    Private eta_cg_th_ht_02Field As Double
    
    Private eta_cg_th_ht_02FieldSpecified As Boolean
    
    Private eta_cg_th_ht_03Field As Double
    
    Private eta_cg_th_ht_03FieldSpecified As Boolean
    
    Private eta_cg_th_ht_04Field As Double
    
    Private eta_cg_th_ht_04FieldSpecified As Boolean
    
    Private eta_cg_th_ht_05Field As Double
    
    Private eta_cg_th_ht_05FieldSpecified As Boolean
    
    Private eta_cg_th_ht_06Field As Double
    
    Private eta_cg_th_ht_06FieldSpecified As Boolean
    
    Private eta_cg_th_ht_07Field As Double
    
    Private eta_cg_th_ht_07FieldSpecified As Boolean
    
    Private eta_cg_th_ht_08Field As Double
    
    Private eta_cg_th_ht_08FieldSpecified As Boolean
    
    Private eta_cg_th_ht_09Field As Double
    
    Private eta_cg_th_ht_09FieldSpecified As Boolean
    
    Private eta_cg_th_ht_1Field As Double
    
    Private eta_cg_th_ht_1FieldSpecified As Boolean
    
    Private eta_cg_el_ht_01Field As Double
    
    Private eta_cg_el_ht_01FieldSpecified As Boolean
    
    Private eta_cg_el_ht_02Field As Double
    
    Private eta_cg_el_ht_02FieldSpecified As Boolean
    
    Private eta_cg_el_ht_03Field As Double
    
    Private eta_cg_el_ht_03FieldSpecified As Boolean
    
    Private eta_cg_el_ht_04Field As Double
    
    Private eta_cg_el_ht_04FieldSpecified As Boolean
    
    Private eta_cg_el_ht_05Field As Double
    
    Private eta_cg_el_ht_05FieldSpecified As Boolean
    
    Private eta_cg_el_ht_06Field As Double
    
    Private eta_cg_el_ht_06FieldSpecified As Boolean
    
    Private eta_cg_el_ht_07Field As Double
    
    Private eta_cg_el_ht_07FieldSpecified As Boolean
    
    Private eta_cg_el_ht_08Field As Double
    
    Private eta_cg_el_ht_08FieldSpecified As Boolean
    
    Private eta_cg_el_ht_09Field As Double
    
    Private eta_cg_el_ht_09FieldSpecified As Boolean
    
    Private eta_cg_el_ht_1Field As Double
    
    Private eta_cg_el_ht_1FieldSpecified As Boolean
    
    Private eta_cg_th_lt_01Field As Double
    
    Private eta_cg_th_lt_01FieldSpecified As Boolean
    
    Private eta_cg_th_lt_02Field As Double
    
    Private eta_cg_th_lt_02FieldSpecified As Boolean
    
    Private eta_cg_th_lt_03Field As Double
    
    Private eta_cg_th_lt_03FieldSpecified As Boolean
    
    Private eta_cg_th_lt_04Field As Double
    
    Private eta_cg_th_lt_04FieldSpecified As Boolean
    
    Private eta_cg_th_lt_05Field As Double
    
    Private eta_cg_th_lt_05FieldSpecified As Boolean
    
    Private eta_cg_th_lt_06Field As Double
    
    Private eta_cg_th_lt_06FieldSpecified As Boolean
    
    Private eta_cg_th_lt_07Field As Double
    
    Private eta_cg_th_lt_07FieldSpecified As Boolean
    
    Private eta_cg_th_lt_08Field As Double
    
    Private eta_cg_th_lt_08FieldSpecified As Boolean
    
    Private eta_cg_th_lt_09Field As Double
    
    Private eta_cg_th_lt_09FieldSpecified As Boolean
    
    Private eta_cg_th_lt_1Field As Double
    
    Private eta_cg_th_lt_1FieldSpecified As Boolean
    
    Private eta_cg_el_lt_01Field As Double
    
    Private eta_cg_el_lt_01FieldSpecified As Boolean
    
    Private eta_cg_el_lt_02Field As Double
    
    Private eta_cg_el_lt_02FieldSpecified As Boolean
    
    Private eta_cg_el_lt_03Field As Double
    
    Private eta_cg_el_lt_03FieldSpecified As Boolean
    
    Private eta_cg_el_lt_04Field As Double
    
    Private eta_cg_el_lt_04FieldSpecified As Boolean
    
    Private eta_cg_el_lt_05Field As Double
    
    Private eta_cg_el_lt_05FieldSpecified As Boolean
    
    Private eta_cg_el_lt_06Field As Double
    
    Private eta_cg_el_lt_06FieldSpecified As Boolean
    
    Private eta_cg_el_lt_07Field As Double
    
    Private eta_cg_el_lt_07FieldSpecified As Boolean
    
    Private eta_cg_el_lt_08Field As Double
    
    Private eta_cg_el_lt_08FieldSpecified As Boolean
    
    Private eta_cg_el_lt_09Field As Double
    
    Private eta_cg_el_lt_09FieldSpecified As Boolean
    
    Private eta_cg_el_lt_1Field As Double
    
    Private eta_cg_el_lt_1FieldSpecified As Boolean
    
    Private phi_cg_out_ht_01Field As Double
    
    Private phi_cg_out_ht_01FieldSpecified As Boolean
    
    Private phi_cg_out_ht_02Field As Double
    
    Private phi_cg_out_ht_02FieldSpecified As Boolean
    
    Private phi_cg_out_ht_03Field As Double
    
    Private phi_cg_out_ht_03FieldSpecified As Boolean
    
    Private phi_cg_out_ht_04Field As Double
    
    Private phi_cg_out_ht_04FieldSpecified As Boolean
    
    Private phi_cg_out_ht_05Field As Double
    
    Private phi_cg_out_ht_05FieldSpecified As Boolean
    
    Private phi_cg_out_ht_06Field As Double
    
    Private phi_cg_out_ht_06FieldSpecified As Boolean
    
    Private phi_cg_out_ht_07Field As Double
    
    Private phi_cg_out_ht_07FieldSpecified As Boolean
    
    Private phi_cg_out_ht_08Field As Double
    
    Private phi_cg_out_ht_08FieldSpecified As Boolean
    
    Private phi_cg_out_ht_09Field As Double
    
    Private phi_cg_out_ht_09FieldSpecified As Boolean
    
    Private phi_cg_out_ht_1Field As Double
    
    Private phi_cg_out_ht_1FieldSpecified As Boolean
    
    Private w_cg_out_ht_01Field As Double
    
    Private w_cg_out_ht_01FieldSpecified As Boolean
    
    Private w_cg_out_ht_02Field As Double
    
    Private w_cg_out_ht_02FieldSpecified As Boolean
    
    Private w_cg_out_ht_03Field As Double
    
    Private w_cg_out_ht_03FieldSpecified As Boolean
    
    Private w_cg_out_ht_04Field As Double
    
    Private w_cg_out_ht_04FieldSpecified As Boolean
    
    Private w_cg_out_ht_05Field As Double
    
    Private w_cg_out_ht_05FieldSpecified As Boolean
    
    Private w_cg_out_ht_06Field As Double
    
    Private w_cg_out_ht_06FieldSpecified As Boolean
    
    Private w_cg_out_ht_07Field As Double
    
    Private w_cg_out_ht_07FieldSpecified As Boolean
    
    Private w_cg_out_ht_08Field As Double
    
    Private w_cg_out_ht_08FieldSpecified As Boolean
    
    Private w_cg_out_ht_09Field As Double
    
    Private w_cg_out_ht_09FieldSpecified As Boolean
    
    Private w_cg_out_ht_1Field As Double
    
    Private w_cg_out_ht_1FieldSpecified As Boolean
    
    Private phi_cg_in_ht_01Field As Double
    
    Private phi_cg_in_ht_01FieldSpecified As Boolean
    
    Private phi_cg_in_ht_02Field As Double
    
    Private phi_cg_in_ht_02FieldSpecified As Boolean
    
    Private phi_cg_in_ht_03Field As Double
    
    Private phi_cg_in_ht_03FieldSpecified As Boolean
    
    Private phi_cg_in_ht_04Field As Double
    
    Private phi_cg_in_ht_04FieldSpecified As Boolean
    
    Private phi_cg_in_ht_05Field As Double
    
    Private phi_cg_in_ht_05FieldSpecified As Boolean
    
    Private phi_cg_in_ht_06Field As Double
    
    Private phi_cg_in_ht_06FieldSpecified As Boolean
    
    Private phi_cg_in_ht_07Field As Double
    
    Private phi_cg_in_ht_07FieldSpecified As Boolean
    
    Private phi_cg_in_ht_08Field As Double
    
    Private phi_cg_in_ht_08FieldSpecified As Boolean
    
    Private phi_cg_in_ht_09Field As Double
    
    Private phi_cg_in_ht_09FieldSpecified As Boolean
    
    Private phi_cg_in_ht_1Field As Double
    
    Private phi_cg_in_ht_1FieldSpecified As Boolean
    
    Private phi_cg_out_lt_01Field As Double
    
    Private phi_cg_out_lt_01FieldSpecified As Boolean
    
    Private phi_cg_out_lt_02Field As Double
    
    Private phi_cg_out_lt_02FieldSpecified As Boolean
    
    Private phi_cg_out_lt_03Field As Double
    
    Private phi_cg_out_lt_03FieldSpecified As Boolean
    
    Private phi_cg_out_lt_04Field As Double
    
    Private phi_cg_out_lt_04FieldSpecified As Boolean
    
    Private phi_cg_out_lt_05Field As Double
    
    Private phi_cg_out_lt_05FieldSpecified As Boolean
    
    Private phi_cg_out_lt_06Field As Double
    
    Private phi_cg_out_lt_06FieldSpecified As Boolean
    
    Private phi_cg_out_lt_07Field As Double
    
    Private phi_cg_out_lt_07FieldSpecified As Boolean
    
    Private phi_cg_out_lt_08Field As Double
    
    Private phi_cg_out_lt_08FieldSpecified As Boolean
    
    Private phi_cg_out_lt_09Field As Double
    
    Private phi_cg_out_lt_09FieldSpecified As Boolean
    
    Private phi_cg_out_lt_1Field As Double
    
    Private phi_cg_out_lt_1FieldSpecified As Boolean
    
    Private w_cg_out_lt_01Field As Double
    
    Private w_cg_out_lt_01FieldSpecified As Boolean
    
    Private w_cg_out_lt_02Field As Double
    
    Private w_cg_out_lt_02FieldSpecified As Boolean
    
    Private w_cg_out_lt_03Field As Double
    
    Private w_cg_out_lt_03FieldSpecified As Boolean
    
    Private w_cg_out_lt_04Field As Double
    
    Private w_cg_out_lt_04FieldSpecified As Boolean
    
    Private w_cg_out_lt_05Field As Double
    
    Private w_cg_out_lt_05FieldSpecified As Boolean
    
    Private w_cg_out_lt_06Field As Double
    
    Private w_cg_out_lt_06FieldSpecified As Boolean
    
    Private w_cg_out_lt_07Field As Double
    
    Private w_cg_out_lt_07FieldSpecified As Boolean
    
    Private w_cg_out_lt_08Field As Double
    
    Private w_cg_out_lt_08FieldSpecified As Boolean
    
    Private w_cg_out_lt_09Field As Double
    
    Private w_cg_out_lt_09FieldSpecified As Boolean
    
    Private w_cg_out_lt_1Field As Double
    
    Private w_cg_out_lt_1FieldSpecified As Boolean
    
    Private phi_cg_in_lt_01Field As Double
    
    Private phi_cg_in_lt_01FieldSpecified As Boolean
    
    Private phi_cg_in_lt_02Field As Double
    
    Private phi_cg_in_lt_02FieldSpecified As Boolean
    
    Private phi_cg_in_lt_03Field As Double
    
    Private phi_cg_in_lt_03FieldSpecified As Boolean
    
    Private phi_cg_in_lt_04Field As Double
    
    Private phi_cg_in_lt_04FieldSpecified As Boolean
    
    Private phi_cg_in_lt_05Field As Double
    
    Private phi_cg_in_lt_05FieldSpecified As Boolean
    
    Private phi_cg_in_lt_06Field As Double
    
    Private phi_cg_in_lt_06FieldSpecified As Boolean
    
    Private phi_cg_in_lt_07Field As Double
    
    Private phi_cg_in_lt_07FieldSpecified As Boolean
    
    Private phi_cg_in_lt_08Field As Double
    
    Private phi_cg_in_lt_08FieldSpecified As Boolean
    
    Private phi_cg_in_lt_09Field As Double
    
    Private phi_cg_in_lt_09FieldSpecified As Boolean
    
    Private phi_cg_in_lt_1Field As Double
    
    Private phi_cg_in_lt_1FieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_n() As Double
        Get
            Return Me.w_cg_out_nField
        End Get
        Set
            Me.w_cg_out_nField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_min() As Double
        Get
            Return Me.w_cg_out_minField
        End Get
        Set
            Me.w_cg_out_minField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_minSpecified() As Boolean
        Get
            Return Me.w_cg_out_minFieldSpecified
        End Get
        Set
            Me.w_cg_out_minFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_nom() As Double
        Get
            Return Me.phi_cg_in_nomField
        End Get
        Set
            Me.phi_cg_in_nomField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_min() As Double
        Get
            Return Me.phi_cg_in_minField
        End Get
        Set
            Me.phi_cg_in_minField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_minSpecified() As Boolean
        Get
            Return Me.phi_cg_in_minFieldSpecified
        End Get
        Set
            Me.phi_cg_in_minFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_aux_ob() As Double
        Get
            Return Me.w_aux_obField
        End Get
        Set
            Me.w_aux_obField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_th_nom() As Double
        Get
            Return Me.eta_th_nomField
        End Get
        Set
            Me.eta_th_nomField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_th_nomSpecified() As Boolean
        Get
            Return Me.eta_th_nomFieldSpecified
        End Get
        Set
            Me.eta_th_nomFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_el_nom() As Double
        Get
            Return Me.eta_el_nomField
        End Get
        Set
            Me.eta_el_nomField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_el_nomSpecified() As Boolean
        Get
            Return Me.eta_el_nomFieldSpecified
        End Get
        Set
            Me.eta_el_nomFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_test_ht() As Double
        Get
            Return Me.theta_test_htField
        End Get
        Set
            Me.theta_test_htField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_test_htSpecified() As Boolean
        Get
            Return Me.theta_test_htFieldSpecified
        End Get
        Set
            Me.theta_test_htFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_test_lt() As Double
        Get
            Return Me.theta_test_ltField
        End Get
        Set
            Me.theta_test_ltField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_test_ltSpecified() As Boolean
        Get
            Return Me.theta_test_ltFieldSpecified
        End Get
        Set
            Me.theta_test_ltFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_ht_01() As Double
        Get
            Return Me.eta_cg_th_ht_01Field
        End Get
        Set
            Me.eta_cg_th_ht_01Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_ht_01Specified() As Boolean
        Get
            Return Me.eta_cg_th_ht_01FieldSpecified
        End Get
        Set
            Me.eta_cg_th_ht_01FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_ht_02() As Double
        Get
            Return Me.eta_cg_th_ht_02Field
        End Get
        Set
            Me.eta_cg_th_ht_02Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_ht_02Specified() As Boolean
        Get
            Return Me.eta_cg_th_ht_02FieldSpecified
        End Get
        Set
            Me.eta_cg_th_ht_02FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_ht_03() As Double
        Get
            Return Me.eta_cg_th_ht_03Field
        End Get
        Set
            Me.eta_cg_th_ht_03Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_ht_03Specified() As Boolean
        Get
            Return Me.eta_cg_th_ht_03FieldSpecified
        End Get
        Set
            Me.eta_cg_th_ht_03FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_ht_04() As Double
        Get
            Return Me.eta_cg_th_ht_04Field
        End Get
        Set
            Me.eta_cg_th_ht_04Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_ht_04Specified() As Boolean
        Get
            Return Me.eta_cg_th_ht_04FieldSpecified
        End Get
        Set
            Me.eta_cg_th_ht_04FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_ht_05() As Double
        Get
            Return Me.eta_cg_th_ht_05Field
        End Get
        Set
            Me.eta_cg_th_ht_05Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_ht_05Specified() As Boolean
        Get
            Return Me.eta_cg_th_ht_05FieldSpecified
        End Get
        Set
            Me.eta_cg_th_ht_05FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_ht_06() As Double
        Get
            Return Me.eta_cg_th_ht_06Field
        End Get
        Set
            Me.eta_cg_th_ht_06Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_ht_06Specified() As Boolean
        Get
            Return Me.eta_cg_th_ht_06FieldSpecified
        End Get
        Set
            Me.eta_cg_th_ht_06FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_ht_07() As Double
        Get
            Return Me.eta_cg_th_ht_07Field
        End Get
        Set
            Me.eta_cg_th_ht_07Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_ht_07Specified() As Boolean
        Get
            Return Me.eta_cg_th_ht_07FieldSpecified
        End Get
        Set
            Me.eta_cg_th_ht_07FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_ht_08() As Double
        Get
            Return Me.eta_cg_th_ht_08Field
        End Get
        Set
            Me.eta_cg_th_ht_08Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_ht_08Specified() As Boolean
        Get
            Return Me.eta_cg_th_ht_08FieldSpecified
        End Get
        Set
            Me.eta_cg_th_ht_08FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_ht_09() As Double
        Get
            Return Me.eta_cg_th_ht_09Field
        End Get
        Set
            Me.eta_cg_th_ht_09Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_ht_09Specified() As Boolean
        Get
            Return Me.eta_cg_th_ht_09FieldSpecified
        End Get
        Set
            Me.eta_cg_th_ht_09FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_ht_1() As Double
        Get
            Return Me.eta_cg_th_ht_1Field
        End Get
        Set
            Me.eta_cg_th_ht_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_ht_1Specified() As Boolean
        Get
            Return Me.eta_cg_th_ht_1FieldSpecified
        End Get
        Set
            Me.eta_cg_th_ht_1FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_ht_01() As Double
        Get
            Return Me.eta_cg_el_ht_01Field
        End Get
        Set
            Me.eta_cg_el_ht_01Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_ht_01Specified() As Boolean
        Get
            Return Me.eta_cg_el_ht_01FieldSpecified
        End Get
        Set
            Me.eta_cg_el_ht_01FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_ht_02() As Double
        Get
            Return Me.eta_cg_el_ht_02Field
        End Get
        Set
            Me.eta_cg_el_ht_02Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_ht_02Specified() As Boolean
        Get
            Return Me.eta_cg_el_ht_02FieldSpecified
        End Get
        Set
            Me.eta_cg_el_ht_02FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_ht_03() As Double
        Get
            Return Me.eta_cg_el_ht_03Field
        End Get
        Set
            Me.eta_cg_el_ht_03Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_ht_03Specified() As Boolean
        Get
            Return Me.eta_cg_el_ht_03FieldSpecified
        End Get
        Set
            Me.eta_cg_el_ht_03FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_ht_04() As Double
        Get
            Return Me.eta_cg_el_ht_04Field
        End Get
        Set
            Me.eta_cg_el_ht_04Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_ht_04Specified() As Boolean
        Get
            Return Me.eta_cg_el_ht_04FieldSpecified
        End Get
        Set
            Me.eta_cg_el_ht_04FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_ht_05() As Double
        Get
            Return Me.eta_cg_el_ht_05Field
        End Get
        Set
            Me.eta_cg_el_ht_05Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_ht_05Specified() As Boolean
        Get
            Return Me.eta_cg_el_ht_05FieldSpecified
        End Get
        Set
            Me.eta_cg_el_ht_05FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_ht_06() As Double
        Get
            Return Me.eta_cg_el_ht_06Field
        End Get
        Set
            Me.eta_cg_el_ht_06Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_ht_06Specified() As Boolean
        Get
            Return Me.eta_cg_el_ht_06FieldSpecified
        End Get
        Set
            Me.eta_cg_el_ht_06FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_ht_07() As Double
        Get
            Return Me.eta_cg_el_ht_07Field
        End Get
        Set
            Me.eta_cg_el_ht_07Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_ht_07Specified() As Boolean
        Get
            Return Me.eta_cg_el_ht_07FieldSpecified
        End Get
        Set
            Me.eta_cg_el_ht_07FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_ht_08() As Double
        Get
            Return Me.eta_cg_el_ht_08Field
        End Get
        Set
            Me.eta_cg_el_ht_08Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_ht_08Specified() As Boolean
        Get
            Return Me.eta_cg_el_ht_08FieldSpecified
        End Get
        Set
            Me.eta_cg_el_ht_08FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_ht_09() As Double
        Get
            Return Me.eta_cg_el_ht_09Field
        End Get
        Set
            Me.eta_cg_el_ht_09Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_ht_09Specified() As Boolean
        Get
            Return Me.eta_cg_el_ht_09FieldSpecified
        End Get
        Set
            Me.eta_cg_el_ht_09FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_ht_1() As Double
        Get
            Return Me.eta_cg_el_ht_1Field
        End Get
        Set
            Me.eta_cg_el_ht_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_ht_1Specified() As Boolean
        Get
            Return Me.eta_cg_el_ht_1FieldSpecified
        End Get
        Set
            Me.eta_cg_el_ht_1FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_lt_01() As Double
        Get
            Return Me.eta_cg_th_lt_01Field
        End Get
        Set
            Me.eta_cg_th_lt_01Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_lt_01Specified() As Boolean
        Get
            Return Me.eta_cg_th_lt_01FieldSpecified
        End Get
        Set
            Me.eta_cg_th_lt_01FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_lt_02() As Double
        Get
            Return Me.eta_cg_th_lt_02Field
        End Get
        Set
            Me.eta_cg_th_lt_02Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_lt_02Specified() As Boolean
        Get
            Return Me.eta_cg_th_lt_02FieldSpecified
        End Get
        Set
            Me.eta_cg_th_lt_02FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_lt_03() As Double
        Get
            Return Me.eta_cg_th_lt_03Field
        End Get
        Set
            Me.eta_cg_th_lt_03Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_lt_03Specified() As Boolean
        Get
            Return Me.eta_cg_th_lt_03FieldSpecified
        End Get
        Set
            Me.eta_cg_th_lt_03FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_lt_04() As Double
        Get
            Return Me.eta_cg_th_lt_04Field
        End Get
        Set
            Me.eta_cg_th_lt_04Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_lt_04Specified() As Boolean
        Get
            Return Me.eta_cg_th_lt_04FieldSpecified
        End Get
        Set
            Me.eta_cg_th_lt_04FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_lt_05() As Double
        Get
            Return Me.eta_cg_th_lt_05Field
        End Get
        Set
            Me.eta_cg_th_lt_05Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_lt_05Specified() As Boolean
        Get
            Return Me.eta_cg_th_lt_05FieldSpecified
        End Get
        Set
            Me.eta_cg_th_lt_05FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_lt_06() As Double
        Get
            Return Me.eta_cg_th_lt_06Field
        End Get
        Set
            Me.eta_cg_th_lt_06Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_lt_06Specified() As Boolean
        Get
            Return Me.eta_cg_th_lt_06FieldSpecified
        End Get
        Set
            Me.eta_cg_th_lt_06FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_lt_07() As Double
        Get
            Return Me.eta_cg_th_lt_07Field
        End Get
        Set
            Me.eta_cg_th_lt_07Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_lt_07Specified() As Boolean
        Get
            Return Me.eta_cg_th_lt_07FieldSpecified
        End Get
        Set
            Me.eta_cg_th_lt_07FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_lt_08() As Double
        Get
            Return Me.eta_cg_th_lt_08Field
        End Get
        Set
            Me.eta_cg_th_lt_08Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_lt_08Specified() As Boolean
        Get
            Return Me.eta_cg_th_lt_08FieldSpecified
        End Get
        Set
            Me.eta_cg_th_lt_08FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_lt_09() As Double
        Get
            Return Me.eta_cg_th_lt_09Field
        End Get
        Set
            Me.eta_cg_th_lt_09Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_lt_09Specified() As Boolean
        Get
            Return Me.eta_cg_th_lt_09FieldSpecified
        End Get
        Set
            Me.eta_cg_th_lt_09FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_th_lt_1() As Double
        Get
            Return Me.eta_cg_th_lt_1Field
        End Get
        Set
            Me.eta_cg_th_lt_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_th_lt_1Specified() As Boolean
        Get
            Return Me.eta_cg_th_lt_1FieldSpecified
        End Get
        Set
            Me.eta_cg_th_lt_1FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_lt_01() As Double
        Get
            Return Me.eta_cg_el_lt_01Field
        End Get
        Set
            Me.eta_cg_el_lt_01Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_lt_01Specified() As Boolean
        Get
            Return Me.eta_cg_el_lt_01FieldSpecified
        End Get
        Set
            Me.eta_cg_el_lt_01FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_lt_02() As Double
        Get
            Return Me.eta_cg_el_lt_02Field
        End Get
        Set
            Me.eta_cg_el_lt_02Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_lt_02Specified() As Boolean
        Get
            Return Me.eta_cg_el_lt_02FieldSpecified
        End Get
        Set
            Me.eta_cg_el_lt_02FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_lt_03() As Double
        Get
            Return Me.eta_cg_el_lt_03Field
        End Get
        Set
            Me.eta_cg_el_lt_03Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_lt_03Specified() As Boolean
        Get
            Return Me.eta_cg_el_lt_03FieldSpecified
        End Get
        Set
            Me.eta_cg_el_lt_03FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_lt_04() As Double
        Get
            Return Me.eta_cg_el_lt_04Field
        End Get
        Set
            Me.eta_cg_el_lt_04Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_lt_04Specified() As Boolean
        Get
            Return Me.eta_cg_el_lt_04FieldSpecified
        End Get
        Set
            Me.eta_cg_el_lt_04FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_lt_05() As Double
        Get
            Return Me.eta_cg_el_lt_05Field
        End Get
        Set
            Me.eta_cg_el_lt_05Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_lt_05Specified() As Boolean
        Get
            Return Me.eta_cg_el_lt_05FieldSpecified
        End Get
        Set
            Me.eta_cg_el_lt_05FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_lt_06() As Double
        Get
            Return Me.eta_cg_el_lt_06Field
        End Get
        Set
            Me.eta_cg_el_lt_06Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_lt_06Specified() As Boolean
        Get
            Return Me.eta_cg_el_lt_06FieldSpecified
        End Get
        Set
            Me.eta_cg_el_lt_06FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_lt_07() As Double
        Get
            Return Me.eta_cg_el_lt_07Field
        End Get
        Set
            Me.eta_cg_el_lt_07Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_lt_07Specified() As Boolean
        Get
            Return Me.eta_cg_el_lt_07FieldSpecified
        End Get
        Set
            Me.eta_cg_el_lt_07FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_lt_08() As Double
        Get
            Return Me.eta_cg_el_lt_08Field
        End Get
        Set
            Me.eta_cg_el_lt_08Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_lt_08Specified() As Boolean
        Get
            Return Me.eta_cg_el_lt_08FieldSpecified
        End Get
        Set
            Me.eta_cg_el_lt_08FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_lt_09() As Double
        Get
            Return Me.eta_cg_el_lt_09Field
        End Get
        Set
            Me.eta_cg_el_lt_09Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_lt_09Specified() As Boolean
        Get
            Return Me.eta_cg_el_lt_09FieldSpecified
        End Get
        Set
            Me.eta_cg_el_lt_09FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_cg_el_lt_1() As Double
        Get
            Return Me.eta_cg_el_lt_1Field
        End Get
        Set
            Me.eta_cg_el_lt_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_cg_el_lt_1Specified() As Boolean
        Get
            Return Me.eta_cg_el_lt_1FieldSpecified
        End Get
        Set
            Me.eta_cg_el_lt_1FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_ht_01() As Double
        Get
            Return Me.phi_cg_out_ht_01Field
        End Get
        Set
            Me.phi_cg_out_ht_01Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_ht_01Specified() As Boolean
        Get
            Return Me.phi_cg_out_ht_01FieldSpecified
        End Get
        Set
            Me.phi_cg_out_ht_01FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_ht_02() As Double
        Get
            Return Me.phi_cg_out_ht_02Field
        End Get
        Set
            Me.phi_cg_out_ht_02Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_ht_02Specified() As Boolean
        Get
            Return Me.phi_cg_out_ht_02FieldSpecified
        End Get
        Set
            Me.phi_cg_out_ht_02FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_ht_03() As Double
        Get
            Return Me.phi_cg_out_ht_03Field
        End Get
        Set
            Me.phi_cg_out_ht_03Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_ht_03Specified() As Boolean
        Get
            Return Me.phi_cg_out_ht_03FieldSpecified
        End Get
        Set
            Me.phi_cg_out_ht_03FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_ht_04() As Double
        Get
            Return Me.phi_cg_out_ht_04Field
        End Get
        Set
            Me.phi_cg_out_ht_04Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_ht_04Specified() As Boolean
        Get
            Return Me.phi_cg_out_ht_04FieldSpecified
        End Get
        Set
            Me.phi_cg_out_ht_04FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_ht_05() As Double
        Get
            Return Me.phi_cg_out_ht_05Field
        End Get
        Set
            Me.phi_cg_out_ht_05Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_ht_05Specified() As Boolean
        Get
            Return Me.phi_cg_out_ht_05FieldSpecified
        End Get
        Set
            Me.phi_cg_out_ht_05FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_ht_06() As Double
        Get
            Return Me.phi_cg_out_ht_06Field
        End Get
        Set
            Me.phi_cg_out_ht_06Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_ht_06Specified() As Boolean
        Get
            Return Me.phi_cg_out_ht_06FieldSpecified
        End Get
        Set
            Me.phi_cg_out_ht_06FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_ht_07() As Double
        Get
            Return Me.phi_cg_out_ht_07Field
        End Get
        Set
            Me.phi_cg_out_ht_07Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_ht_07Specified() As Boolean
        Get
            Return Me.phi_cg_out_ht_07FieldSpecified
        End Get
        Set
            Me.phi_cg_out_ht_07FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_ht_08() As Double
        Get
            Return Me.phi_cg_out_ht_08Field
        End Get
        Set
            Me.phi_cg_out_ht_08Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_ht_08Specified() As Boolean
        Get
            Return Me.phi_cg_out_ht_08FieldSpecified
        End Get
        Set
            Me.phi_cg_out_ht_08FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_ht_09() As Double
        Get
            Return Me.phi_cg_out_ht_09Field
        End Get
        Set
            Me.phi_cg_out_ht_09Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_ht_09Specified() As Boolean
        Get
            Return Me.phi_cg_out_ht_09FieldSpecified
        End Get
        Set
            Me.phi_cg_out_ht_09FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_ht_1() As Double
        Get
            Return Me.phi_cg_out_ht_1Field
        End Get
        Set
            Me.phi_cg_out_ht_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_ht_1Specified() As Boolean
        Get
            Return Me.phi_cg_out_ht_1FieldSpecified
        End Get
        Set
            Me.phi_cg_out_ht_1FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_ht_01() As Double
        Get
            Return Me.w_cg_out_ht_01Field
        End Get
        Set
            Me.w_cg_out_ht_01Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_ht_01Specified() As Boolean
        Get
            Return Me.w_cg_out_ht_01FieldSpecified
        End Get
        Set
            Me.w_cg_out_ht_01FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_ht_02() As Double
        Get
            Return Me.w_cg_out_ht_02Field
        End Get
        Set
            Me.w_cg_out_ht_02Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_ht_02Specified() As Boolean
        Get
            Return Me.w_cg_out_ht_02FieldSpecified
        End Get
        Set
            Me.w_cg_out_ht_02FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_ht_03() As Double
        Get
            Return Me.w_cg_out_ht_03Field
        End Get
        Set
            Me.w_cg_out_ht_03Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_ht_03Specified() As Boolean
        Get
            Return Me.w_cg_out_ht_03FieldSpecified
        End Get
        Set
            Me.w_cg_out_ht_03FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_ht_04() As Double
        Get
            Return Me.w_cg_out_ht_04Field
        End Get
        Set
            Me.w_cg_out_ht_04Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_ht_04Specified() As Boolean
        Get
            Return Me.w_cg_out_ht_04FieldSpecified
        End Get
        Set
            Me.w_cg_out_ht_04FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_ht_05() As Double
        Get
            Return Me.w_cg_out_ht_05Field
        End Get
        Set
            Me.w_cg_out_ht_05Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_ht_05Specified() As Boolean
        Get
            Return Me.w_cg_out_ht_05FieldSpecified
        End Get
        Set
            Me.w_cg_out_ht_05FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_ht_06() As Double
        Get
            Return Me.w_cg_out_ht_06Field
        End Get
        Set
            Me.w_cg_out_ht_06Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_ht_06Specified() As Boolean
        Get
            Return Me.w_cg_out_ht_06FieldSpecified
        End Get
        Set
            Me.w_cg_out_ht_06FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_ht_07() As Double
        Get
            Return Me.w_cg_out_ht_07Field
        End Get
        Set
            Me.w_cg_out_ht_07Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_ht_07Specified() As Boolean
        Get
            Return Me.w_cg_out_ht_07FieldSpecified
        End Get
        Set
            Me.w_cg_out_ht_07FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_ht_08() As Double
        Get
            Return Me.w_cg_out_ht_08Field
        End Get
        Set
            Me.w_cg_out_ht_08Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_ht_08Specified() As Boolean
        Get
            Return Me.w_cg_out_ht_08FieldSpecified
        End Get
        Set
            Me.w_cg_out_ht_08FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_ht_09() As Double
        Get
            Return Me.w_cg_out_ht_09Field
        End Get
        Set
            Me.w_cg_out_ht_09Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_ht_09Specified() As Boolean
        Get
            Return Me.w_cg_out_ht_09FieldSpecified
        End Get
        Set
            Me.w_cg_out_ht_09FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_ht_1() As Double
        Get
            Return Me.w_cg_out_ht_1Field
        End Get
        Set
            Me.w_cg_out_ht_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_ht_1Specified() As Boolean
        Get
            Return Me.w_cg_out_ht_1FieldSpecified
        End Get
        Set
            Me.w_cg_out_ht_1FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_ht_01() As Double
        Get
            Return Me.phi_cg_in_ht_01Field
        End Get
        Set
            Me.phi_cg_in_ht_01Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_ht_01Specified() As Boolean
        Get
            Return Me.phi_cg_in_ht_01FieldSpecified
        End Get
        Set
            Me.phi_cg_in_ht_01FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_ht_02() As Double
        Get
            Return Me.phi_cg_in_ht_02Field
        End Get
        Set
            Me.phi_cg_in_ht_02Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_ht_02Specified() As Boolean
        Get
            Return Me.phi_cg_in_ht_02FieldSpecified
        End Get
        Set
            Me.phi_cg_in_ht_02FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_ht_03() As Double
        Get
            Return Me.phi_cg_in_ht_03Field
        End Get
        Set
            Me.phi_cg_in_ht_03Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_ht_03Specified() As Boolean
        Get
            Return Me.phi_cg_in_ht_03FieldSpecified
        End Get
        Set
            Me.phi_cg_in_ht_03FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_ht_04() As Double
        Get
            Return Me.phi_cg_in_ht_04Field
        End Get
        Set
            Me.phi_cg_in_ht_04Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_ht_04Specified() As Boolean
        Get
            Return Me.phi_cg_in_ht_04FieldSpecified
        End Get
        Set
            Me.phi_cg_in_ht_04FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_ht_05() As Double
        Get
            Return Me.phi_cg_in_ht_05Field
        End Get
        Set
            Me.phi_cg_in_ht_05Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_ht_05Specified() As Boolean
        Get
            Return Me.phi_cg_in_ht_05FieldSpecified
        End Get
        Set
            Me.phi_cg_in_ht_05FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_ht_06() As Double
        Get
            Return Me.phi_cg_in_ht_06Field
        End Get
        Set
            Me.phi_cg_in_ht_06Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_ht_06Specified() As Boolean
        Get
            Return Me.phi_cg_in_ht_06FieldSpecified
        End Get
        Set
            Me.phi_cg_in_ht_06FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_ht_07() As Double
        Get
            Return Me.phi_cg_in_ht_07Field
        End Get
        Set
            Me.phi_cg_in_ht_07Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_ht_07Specified() As Boolean
        Get
            Return Me.phi_cg_in_ht_07FieldSpecified
        End Get
        Set
            Me.phi_cg_in_ht_07FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_ht_08() As Double
        Get
            Return Me.phi_cg_in_ht_08Field
        End Get
        Set
            Me.phi_cg_in_ht_08Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_ht_08Specified() As Boolean
        Get
            Return Me.phi_cg_in_ht_08FieldSpecified
        End Get
        Set
            Me.phi_cg_in_ht_08FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_ht_09() As Double
        Get
            Return Me.phi_cg_in_ht_09Field
        End Get
        Set
            Me.phi_cg_in_ht_09Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_ht_09Specified() As Boolean
        Get
            Return Me.phi_cg_in_ht_09FieldSpecified
        End Get
        Set
            Me.phi_cg_in_ht_09FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_ht_1() As Double
        Get
            Return Me.phi_cg_in_ht_1Field
        End Get
        Set
            Me.phi_cg_in_ht_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_ht_1Specified() As Boolean
        Get
            Return Me.phi_cg_in_ht_1FieldSpecified
        End Get
        Set
            Me.phi_cg_in_ht_1FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_lt_01() As Double
        Get
            Return Me.phi_cg_out_lt_01Field
        End Get
        Set
            Me.phi_cg_out_lt_01Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_lt_01Specified() As Boolean
        Get
            Return Me.phi_cg_out_lt_01FieldSpecified
        End Get
        Set
            Me.phi_cg_out_lt_01FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_lt_02() As Double
        Get
            Return Me.phi_cg_out_lt_02Field
        End Get
        Set
            Me.phi_cg_out_lt_02Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_lt_02Specified() As Boolean
        Get
            Return Me.phi_cg_out_lt_02FieldSpecified
        End Get
        Set
            Me.phi_cg_out_lt_02FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_lt_03() As Double
        Get
            Return Me.phi_cg_out_lt_03Field
        End Get
        Set
            Me.phi_cg_out_lt_03Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_lt_03Specified() As Boolean
        Get
            Return Me.phi_cg_out_lt_03FieldSpecified
        End Get
        Set
            Me.phi_cg_out_lt_03FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_lt_04() As Double
        Get
            Return Me.phi_cg_out_lt_04Field
        End Get
        Set
            Me.phi_cg_out_lt_04Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_lt_04Specified() As Boolean
        Get
            Return Me.phi_cg_out_lt_04FieldSpecified
        End Get
        Set
            Me.phi_cg_out_lt_04FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_lt_05() As Double
        Get
            Return Me.phi_cg_out_lt_05Field
        End Get
        Set
            Me.phi_cg_out_lt_05Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_lt_05Specified() As Boolean
        Get
            Return Me.phi_cg_out_lt_05FieldSpecified
        End Get
        Set
            Me.phi_cg_out_lt_05FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_lt_06() As Double
        Get
            Return Me.phi_cg_out_lt_06Field
        End Get
        Set
            Me.phi_cg_out_lt_06Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_lt_06Specified() As Boolean
        Get
            Return Me.phi_cg_out_lt_06FieldSpecified
        End Get
        Set
            Me.phi_cg_out_lt_06FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_lt_07() As Double
        Get
            Return Me.phi_cg_out_lt_07Field
        End Get
        Set
            Me.phi_cg_out_lt_07Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_lt_07Specified() As Boolean
        Get
            Return Me.phi_cg_out_lt_07FieldSpecified
        End Get
        Set
            Me.phi_cg_out_lt_07FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_lt_08() As Double
        Get
            Return Me.phi_cg_out_lt_08Field
        End Get
        Set
            Me.phi_cg_out_lt_08Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_lt_08Specified() As Boolean
        Get
            Return Me.phi_cg_out_lt_08FieldSpecified
        End Get
        Set
            Me.phi_cg_out_lt_08FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_lt_09() As Double
        Get
            Return Me.phi_cg_out_lt_09Field
        End Get
        Set
            Me.phi_cg_out_lt_09Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_lt_09Specified() As Boolean
        Get
            Return Me.phi_cg_out_lt_09FieldSpecified
        End Get
        Set
            Me.phi_cg_out_lt_09FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_out_lt_1() As Double
        Get
            Return Me.phi_cg_out_lt_1Field
        End Get
        Set
            Me.phi_cg_out_lt_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_out_lt_1Specified() As Boolean
        Get
            Return Me.phi_cg_out_lt_1FieldSpecified
        End Get
        Set
            Me.phi_cg_out_lt_1FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_lt_01() As Double
        Get
            Return Me.w_cg_out_lt_01Field
        End Get
        Set
            Me.w_cg_out_lt_01Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_lt_01Specified() As Boolean
        Get
            Return Me.w_cg_out_lt_01FieldSpecified
        End Get
        Set
            Me.w_cg_out_lt_01FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_lt_02() As Double
        Get
            Return Me.w_cg_out_lt_02Field
        End Get
        Set
            Me.w_cg_out_lt_02Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_lt_02Specified() As Boolean
        Get
            Return Me.w_cg_out_lt_02FieldSpecified
        End Get
        Set
            Me.w_cg_out_lt_02FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_lt_03() As Double
        Get
            Return Me.w_cg_out_lt_03Field
        End Get
        Set
            Me.w_cg_out_lt_03Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_lt_03Specified() As Boolean
        Get
            Return Me.w_cg_out_lt_03FieldSpecified
        End Get
        Set
            Me.w_cg_out_lt_03FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_lt_04() As Double
        Get
            Return Me.w_cg_out_lt_04Field
        End Get
        Set
            Me.w_cg_out_lt_04Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_lt_04Specified() As Boolean
        Get
            Return Me.w_cg_out_lt_04FieldSpecified
        End Get
        Set
            Me.w_cg_out_lt_04FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_lt_05() As Double
        Get
            Return Me.w_cg_out_lt_05Field
        End Get
        Set
            Me.w_cg_out_lt_05Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_lt_05Specified() As Boolean
        Get
            Return Me.w_cg_out_lt_05FieldSpecified
        End Get
        Set
            Me.w_cg_out_lt_05FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_lt_06() As Double
        Get
            Return Me.w_cg_out_lt_06Field
        End Get
        Set
            Me.w_cg_out_lt_06Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_lt_06Specified() As Boolean
        Get
            Return Me.w_cg_out_lt_06FieldSpecified
        End Get
        Set
            Me.w_cg_out_lt_06FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_lt_07() As Double
        Get
            Return Me.w_cg_out_lt_07Field
        End Get
        Set
            Me.w_cg_out_lt_07Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_lt_07Specified() As Boolean
        Get
            Return Me.w_cg_out_lt_07FieldSpecified
        End Get
        Set
            Me.w_cg_out_lt_07FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_lt_08() As Double
        Get
            Return Me.w_cg_out_lt_08Field
        End Get
        Set
            Me.w_cg_out_lt_08Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_lt_08Specified() As Boolean
        Get
            Return Me.w_cg_out_lt_08FieldSpecified
        End Get
        Set
            Me.w_cg_out_lt_08FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_lt_09() As Double
        Get
            Return Me.w_cg_out_lt_09Field
        End Get
        Set
            Me.w_cg_out_lt_09Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_lt_09Specified() As Boolean
        Get
            Return Me.w_cg_out_lt_09FieldSpecified
        End Get
        Set
            Me.w_cg_out_lt_09FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_cg_out_lt_1() As Double
        Get
            Return Me.w_cg_out_lt_1Field
        End Get
        Set
            Me.w_cg_out_lt_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_cg_out_lt_1Specified() As Boolean
        Get
            Return Me.w_cg_out_lt_1FieldSpecified
        End Get
        Set
            Me.w_cg_out_lt_1FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_lt_01() As Double
        Get
            Return Me.phi_cg_in_lt_01Field
        End Get
        Set
            Me.phi_cg_in_lt_01Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_lt_01Specified() As Boolean
        Get
            Return Me.phi_cg_in_lt_01FieldSpecified
        End Get
        Set
            Me.phi_cg_in_lt_01FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_lt_02() As Double
        Get
            Return Me.phi_cg_in_lt_02Field
        End Get
        Set
            Me.phi_cg_in_lt_02Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_lt_02Specified() As Boolean
        Get
            Return Me.phi_cg_in_lt_02FieldSpecified
        End Get
        Set
            Me.phi_cg_in_lt_02FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_lt_03() As Double
        Get
            Return Me.phi_cg_in_lt_03Field
        End Get
        Set
            Me.phi_cg_in_lt_03Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_lt_03Specified() As Boolean
        Get
            Return Me.phi_cg_in_lt_03FieldSpecified
        End Get
        Set
            Me.phi_cg_in_lt_03FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_lt_04() As Double
        Get
            Return Me.phi_cg_in_lt_04Field
        End Get
        Set
            Me.phi_cg_in_lt_04Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_lt_04Specified() As Boolean
        Get
            Return Me.phi_cg_in_lt_04FieldSpecified
        End Get
        Set
            Me.phi_cg_in_lt_04FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_lt_05() As Double
        Get
            Return Me.phi_cg_in_lt_05Field
        End Get
        Set
            Me.phi_cg_in_lt_05Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_lt_05Specified() As Boolean
        Get
            Return Me.phi_cg_in_lt_05FieldSpecified
        End Get
        Set
            Me.phi_cg_in_lt_05FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_lt_06() As Double
        Get
            Return Me.phi_cg_in_lt_06Field
        End Get
        Set
            Me.phi_cg_in_lt_06Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_lt_06Specified() As Boolean
        Get
            Return Me.phi_cg_in_lt_06FieldSpecified
        End Get
        Set
            Me.phi_cg_in_lt_06FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_lt_07() As Double
        Get
            Return Me.phi_cg_in_lt_07Field
        End Get
        Set
            Me.phi_cg_in_lt_07Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_lt_07Specified() As Boolean
        Get
            Return Me.phi_cg_in_lt_07FieldSpecified
        End Get
        Set
            Me.phi_cg_in_lt_07FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_lt_08() As Double
        Get
            Return Me.phi_cg_in_lt_08Field
        End Get
        Set
            Me.phi_cg_in_lt_08Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_lt_08Specified() As Boolean
        Get
            Return Me.phi_cg_in_lt_08FieldSpecified
        End Get
        Set
            Me.phi_cg_in_lt_08FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_lt_09() As Double
        Get
            Return Me.phi_cg_in_lt_09Field
        End Get
        Set
            Me.phi_cg_in_lt_09Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_lt_09Specified() As Boolean
        Get
            Return Me.phi_cg_in_lt_09FieldSpecified
        End Get
        Set
            Me.phi_cg_in_lt_09FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_cg_in_lt_1() As Double
        Get
            Return Me.phi_cg_in_lt_1Field
        End Get
        Set
            Me.phi_cg_in_lt_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_cg_in_lt_1Specified() As Boolean
        Get
            Return Me.phi_cg_in_lt_1FieldSpecified
        End Get
        Set
            Me.phi_cg_in_lt_1FieldSpecified = value
        End Set
    End Property
End Class
End Namespace
