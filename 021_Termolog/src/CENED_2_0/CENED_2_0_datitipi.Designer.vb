Namespace CENED_2_0
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class ombreMensileOutputType
    Inherits Object

    Private meseField As Integer

    Private f_sField As Double

    Private f_sFieldSpecified As Boolean

    Private f_sh_glField As Double

    Private f_sh_glFieldSpecified As Boolean

    Private f_sh_h_y_mField As Double

    Private f_sh_h_y_mFieldSpecified As Boolean

    Private f_shField As Double

    Private f_shFieldSpecified As Boolean

    Private fsh_h_mField As Double

    Private fsh_h_mFieldSpecified As Boolean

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
    Public Property f_s() As Double
        Get
            Return Me.f_sField
        End Get
        Set
            Me.f_sField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_sSpecified() As Boolean
        Get
            Return Me.f_sFieldSpecified
        End Get
        Set
            Me.f_sFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_sh_gl() As Double
        Get
            Return Me.f_sh_glField
        End Get
        Set
            Me.f_sh_glField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_sh_glSpecified() As Boolean
        Get
            Return Me.f_sh_glFieldSpecified
        End Get
        Set
            Me.f_sh_glFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_sh_h_y_m() As Double
        Get
            Return Me.f_sh_h_y_mField
        End Get
        Set
            Me.f_sh_h_y_mField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_sh_h_y_mSpecified() As Boolean
        Get
            Return Me.f_sh_h_y_mFieldSpecified
        End Get
        Set
            Me.f_sh_h_y_mFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_sh() As Double
        Get
            Return Me.f_shField
        End Get
        Set
            Me.f_shField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_shSpecified() As Boolean
        Get
            Return Me.f_shFieldSpecified
        End Get
        Set
            Me.f_shFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property fsh_h_m() As Double
        Get
            Return Me.fsh_h_mField
        End Get
        Set
            Me.fsh_h_mField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fsh_h_mSpecified() As Boolean
        Get
            Return Me.fsh_h_mFieldSpecified
        End Get
        Set
            Me.fsh_h_mFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class serramentiServiceType
    Inherits Object

    Private inputField As serramentiInputType

    Private outputField As serramentiOutputType

    Private idField As Integer

    '''<remarks/>
    Public Property input() As serramentiInputType
        Get
            Return Me.inputField
        End Get
        Set
            Me.inputField = value
        End Set
    End Property

    '''<remarks/>
    Public Property output() As serramentiOutputType
        Get
            Return Me.outputField
        End Get
        Set
            Me.outputField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class serramentiInputType
    Inherits Object

    Private nomeField As String

    Private codiceField As String

    Private doppioField As Boolean

    Private rifPrecalcolateField As Integer

    Private rifPrecalcolateFieldSpecified As Boolean

    Private rifPrecalcolate2Field As Integer

    Private rifPrecalcolate2FieldSpecified As Boolean

    Private tipoVetro2Field As Integer

    Private tipoVetro2FieldSpecified As Boolean

    Private tipoGas2Field As Integer

    Private tipoGas2FieldSpecified As Boolean

    Private u_g_2Field As Double

    Private u_g_2FieldSpecified As Boolean

    Private u_w_2Field As Double

    Private u_w_2FieldSpecified As Boolean

    Private a_t_2Field As Double

    Private tipoTelaio2Field As Integer

    Private tipoTelaio2FieldSpecified As Boolean

    Private u_t_2Field As Double

    Private u_t_2FieldSpecified As Boolean

    Private a_g_2Field As Double

    Private tipoTrattamento2Field As Integer

    Private tipoTrattamento2FieldSpecified As Boolean

    Private l_g_2Field As Double

    Private l_g_2FieldSpecified As Boolean

    Private tipoDistanziatore2Field As Integer

    Private tipoDistanziatore2FieldSpecified As Boolean

    Private psi_g_2Field As Double

    Private psi_g_2FieldSpecified As Boolean

    Private epsilon_ne_2Field As Double

    Private epsilon_ne_2FieldSpecified As Boolean

    Private rifPrecalcolate1Field As Integer

    Private rifPrecalcolate1FieldSpecified As Boolean

    Private tipoVetro1Field As Integer

    Private tipoVetro1FieldSpecified As Boolean

    Private tipoGas1Field As Integer

    Private tipoGas1FieldSpecified As Boolean

    Private u_g_1Field As Double

    Private u_g_1FieldSpecified As Boolean

    Private u_w_1Field As Double

    Private u_w_1FieldSpecified As Boolean

    Private a_t_1Field As Double

    Private a_t_1FieldSpecified As Boolean

    Private tipoTelaio1Field As Integer

    Private tipoTelaio1FieldSpecified As Boolean

    Private u_t_1Field As Double

    Private u_t_1FieldSpecified As Boolean

    Private a_g_1Field As Double

    Private a_g_1FieldSpecified As Boolean

    Private tipoTrattamento1Field As Integer

    Private tipoTrattamento1FieldSpecified As Boolean

    Private l_g_1Field As Double

    Private l_g_1FieldSpecified As Boolean

    Private tipoDistanziatore1Field As Integer

    Private tipoDistanziatore1FieldSpecified As Boolean

    Private psi_g_1Field As Double

    Private psi_g_1FieldSpecified As Boolean

    Private tipoTrattIntercField As Integer

    Private tipoTrattIntercFieldSpecified As Boolean

    Private tipoSpessoreField As Integer

    Private tipoSpessoreFieldSpecified As Boolean

    Private chiusuraField As Boolean

    Private tipoChiusuraField As Integer

    Private tipoChiusuraFieldSpecified As Boolean

    Private tipoPermChiusuraField As Integer

    Private tipoPermChiusuraFieldSpecified As Boolean

    Private deltaRField As Double

    Private deltaRFieldSpecified As Boolean

    Private tipoSchermaturaField As Integer

    Private tipoPosizSchermaturaField As Integer

    Private tipoPosizSchermaturaFieldSpecified As Boolean

    Private g_n_sh_bField As Double

    Private g_n_sh_bFieldSpecified As Boolean

    Private g_n_sh_dField As Double

    Private g_n_sh_dFieldSpecified As Boolean

    Private tau_e_bField As Double

    Private tau_e_bFieldSpecified As Boolean

    Private tau_e_dField As Double

    Private tau_e_dFieldSpecified As Boolean

    Private rho_e_bField As Double

    Private rho_e_bFieldSpecified As Boolean

    Private rho_e_dField As Double

    Private rho_e_dFieldSpecified As Boolean

    Private alpha_e_bField As Double

    Private alpha_e_bFieldSpecified As Boolean

    Private alpha_e_dField As Double

    Private alpha_e_dFieldSpecified As Boolean

    Private tipoTraspSchermaturaField As Integer

    Private tipoTraspSchermaturaFieldSpecified As Boolean

    Private tipoColoreSchermaturaField As Integer

    Private tipoColoreSchermaturaFieldSpecified As Boolean

    Private tipoTendaggioField As Integer

    Private tipoTendaggioFieldSpecified As Boolean

    Private g_nField As Double

    Private g_nFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property nome() As String
        Get
            Return Me.nomeField
        End Get
        Set
            Me.nomeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property codice() As String
        Get
            Return Me.codiceField
        End Get
        Set
            Me.codiceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property doppio() As Boolean
        Get
            Return Me.doppioField
        End Get
        Set
            Me.doppioField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifPrecalcolate() As Integer
        Get
            Return Me.rifPrecalcolateField
        End Get
        Set
            Me.rifPrecalcolateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifPrecalcolateSpecified() As Boolean
        Get
            Return Me.rifPrecalcolateFieldSpecified
        End Get
        Set
            Me.rifPrecalcolateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifPrecalcolate2() As Integer
        Get
            Return Me.rifPrecalcolate2Field
        End Get
        Set
            Me.rifPrecalcolate2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifPrecalcolate2Specified() As Boolean
        Get
            Return Me.rifPrecalcolate2FieldSpecified
        End Get
        Set
            Me.rifPrecalcolate2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoVetro2() As Integer
        Get
            Return Me.tipoVetro2Field
        End Get
        Set
            Me.tipoVetro2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoVetro2Specified() As Boolean
        Get
            Return Me.tipoVetro2FieldSpecified
        End Get
        Set
            Me.tipoVetro2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoGas2() As Integer
        Get
            Return Me.tipoGas2Field
        End Get
        Set
            Me.tipoGas2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoGas2Specified() As Boolean
        Get
            Return Me.tipoGas2FieldSpecified
        End Get
        Set
            Me.tipoGas2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_g_2() As Double
        Get
            Return Me.u_g_2Field
        End Get
        Set
            Me.u_g_2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_g_2Specified() As Boolean
        Get
            Return Me.u_g_2FieldSpecified
        End Get
        Set
            Me.u_g_2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_w_2() As Double
        Get
            Return Me.u_w_2Field
        End Get
        Set
            Me.u_w_2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_w_2Specified() As Boolean
        Get
            Return Me.u_w_2FieldSpecified
        End Get
        Set
            Me.u_w_2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property a_t_2() As Double
        Get
            Return Me.a_t_2Field
        End Get
        Set
            Me.a_t_2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoTelaio2() As Integer
        Get
            Return Me.tipoTelaio2Field
        End Get
        Set
            Me.tipoTelaio2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoTelaio2Specified() As Boolean
        Get
            Return Me.tipoTelaio2FieldSpecified
        End Get
        Set
            Me.tipoTelaio2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_t_2() As Double
        Get
            Return Me.u_t_2Field
        End Get
        Set
            Me.u_t_2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_t_2Specified() As Boolean
        Get
            Return Me.u_t_2FieldSpecified
        End Get
        Set
            Me.u_t_2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property a_g_2() As Double
        Get
            Return Me.a_g_2Field
        End Get
        Set
            Me.a_g_2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoTrattamento2() As Integer
        Get
            Return Me.tipoTrattamento2Field
        End Get
        Set
            Me.tipoTrattamento2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoTrattamento2Specified() As Boolean
        Get
            Return Me.tipoTrattamento2FieldSpecified
        End Get
        Set
            Me.tipoTrattamento2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property l_g_2() As Double
        Get
            Return Me.l_g_2Field
        End Get
        Set
            Me.l_g_2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property l_g_2Specified() As Boolean
        Get
            Return Me.l_g_2FieldSpecified
        End Get
        Set
            Me.l_g_2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoDistanziatore2() As Integer
        Get
            Return Me.tipoDistanziatore2Field
        End Get
        Set
            Me.tipoDistanziatore2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoDistanziatore2Specified() As Boolean
        Get
            Return Me.tipoDistanziatore2FieldSpecified
        End Get
        Set
            Me.tipoDistanziatore2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property psi_g_2() As Double
        Get
            Return Me.psi_g_2Field
        End Get
        Set
            Me.psi_g_2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property psi_g_2Specified() As Boolean
        Get
            Return Me.psi_g_2FieldSpecified
        End Get
        Set
            Me.psi_g_2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property epsilon_ne_2() As Double
        Get
            Return Me.epsilon_ne_2Field
        End Get
        Set
            Me.epsilon_ne_2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property epsilon_ne_2Specified() As Boolean
        Get
            Return Me.epsilon_ne_2FieldSpecified
        End Get
        Set
            Me.epsilon_ne_2FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifPrecalcolate1() As Integer
        Get
            Return Me.rifPrecalcolate1Field
        End Get
        Set
            Me.rifPrecalcolate1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifPrecalcolate1Specified() As Boolean
        Get
            Return Me.rifPrecalcolate1FieldSpecified
        End Get
        Set
            Me.rifPrecalcolate1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoVetro1() As Integer
        Get
            Return Me.tipoVetro1Field
        End Get
        Set
            Me.tipoVetro1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoVetro1Specified() As Boolean
        Get
            Return Me.tipoVetro1FieldSpecified
        End Get
        Set
            Me.tipoVetro1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoGas1() As Integer
        Get
            Return Me.tipoGas1Field
        End Get
        Set
            Me.tipoGas1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoGas1Specified() As Boolean
        Get
            Return Me.tipoGas1FieldSpecified
        End Get
        Set
            Me.tipoGas1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_g_1() As Double
        Get
            Return Me.u_g_1Field
        End Get
        Set
            Me.u_g_1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_g_1Specified() As Boolean
        Get
            Return Me.u_g_1FieldSpecified
        End Get
        Set
            Me.u_g_1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_w_1() As Double
        Get
            Return Me.u_w_1Field
        End Get
        Set
            Me.u_w_1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_w_1Specified() As Boolean
        Get
            Return Me.u_w_1FieldSpecified
        End Get
        Set
            Me.u_w_1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property a_t_1() As Double
        Get
            Return Me.a_t_1Field
        End Get
        Set
            Me.a_t_1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property a_t_1Specified() As Boolean
        Get
            Return Me.a_t_1FieldSpecified
        End Get
        Set
            Me.a_t_1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoTelaio1() As Integer
        Get
            Return Me.tipoTelaio1Field
        End Get
        Set
            Me.tipoTelaio1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoTelaio1Specified() As Boolean
        Get
            Return Me.tipoTelaio1FieldSpecified
        End Get
        Set
            Me.tipoTelaio1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_t_1() As Double
        Get
            Return Me.u_t_1Field
        End Get
        Set
            Me.u_t_1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_t_1Specified() As Boolean
        Get
            Return Me.u_t_1FieldSpecified
        End Get
        Set
            Me.u_t_1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property a_g_1() As Double
        Get
            Return Me.a_g_1Field
        End Get
        Set
            Me.a_g_1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property a_g_1Specified() As Boolean
        Get
            Return Me.a_g_1FieldSpecified
        End Get
        Set
            Me.a_g_1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoTrattamento1() As Integer
        Get
            Return Me.tipoTrattamento1Field
        End Get
        Set
            Me.tipoTrattamento1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoTrattamento1Specified() As Boolean
        Get
            Return Me.tipoTrattamento1FieldSpecified
        End Get
        Set
            Me.tipoTrattamento1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property l_g_1() As Double
        Get
            Return Me.l_g_1Field
        End Get
        Set
            Me.l_g_1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property l_g_1Specified() As Boolean
        Get
            Return Me.l_g_1FieldSpecified
        End Get
        Set
            Me.l_g_1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoDistanziatore1() As Integer
        Get
            Return Me.tipoDistanziatore1Field
        End Get
        Set
            Me.tipoDistanziatore1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoDistanziatore1Specified() As Boolean
        Get
            Return Me.tipoDistanziatore1FieldSpecified
        End Get
        Set
            Me.tipoDistanziatore1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property psi_g_1() As Double
        Get
            Return Me.psi_g_1Field
        End Get
        Set
            Me.psi_g_1Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property psi_g_1Specified() As Boolean
        Get
            Return Me.psi_g_1FieldSpecified
        End Get
        Set
            Me.psi_g_1FieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoTrattInterc() As Integer
        Get
            Return Me.tipoTrattIntercField
        End Get
        Set
            Me.tipoTrattIntercField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoTrattIntercSpecified() As Boolean
        Get
            Return Me.tipoTrattIntercFieldSpecified
        End Get
        Set
            Me.tipoTrattIntercFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoSpessore() As Integer
        Get
            Return Me.tipoSpessoreField
        End Get
        Set
            Me.tipoSpessoreField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoSpessoreSpecified() As Boolean
        Get
            Return Me.tipoSpessoreFieldSpecified
        End Get
        Set
            Me.tipoSpessoreFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property chiusura() As Boolean
        Get
            Return Me.chiusuraField
        End Get
        Set
            Me.chiusuraField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoChiusura() As Integer
        Get
            Return Me.tipoChiusuraField
        End Get
        Set
            Me.tipoChiusuraField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoChiusuraSpecified() As Boolean
        Get
            Return Me.tipoChiusuraFieldSpecified
        End Get
        Set
            Me.tipoChiusuraFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoPermChiusura() As Integer
        Get
            Return Me.tipoPermChiusuraField
        End Get
        Set
            Me.tipoPermChiusuraField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoPermChiusuraSpecified() As Boolean
        Get
            Return Me.tipoPermChiusuraFieldSpecified
        End Get
        Set
            Me.tipoPermChiusuraFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property deltaR() As Double
        Get
            Return Me.deltaRField
        End Get
        Set
            Me.deltaRField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property deltaRSpecified() As Boolean
        Get
            Return Me.deltaRFieldSpecified
        End Get
        Set
            Me.deltaRFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoSchermatura() As Integer
        Get
            Return Me.tipoSchermaturaField
        End Get
        Set
            Me.tipoSchermaturaField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoPosizSchermatura() As Integer
        Get
            Return Me.tipoPosizSchermaturaField
        End Get
        Set
            Me.tipoPosizSchermaturaField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoPosizSchermaturaSpecified() As Boolean
        Get
            Return Me.tipoPosizSchermaturaFieldSpecified
        End Get
        Set
            Me.tipoPosizSchermaturaFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property g_n_sh_b() As Double
        Get
            Return Me.g_n_sh_bField
        End Get
        Set
            Me.g_n_sh_bField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property g_n_sh_bSpecified() As Boolean
        Get
            Return Me.g_n_sh_bFieldSpecified
        End Get
        Set
            Me.g_n_sh_bFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property g_n_sh_d() As Double
        Get
            Return Me.g_n_sh_dField
        End Get
        Set
            Me.g_n_sh_dField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property g_n_sh_dSpecified() As Boolean
        Get
            Return Me.g_n_sh_dFieldSpecified
        End Get
        Set
            Me.g_n_sh_dFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tau_e_b() As Double
        Get
            Return Me.tau_e_bField
        End Get
        Set
            Me.tau_e_bField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tau_e_bSpecified() As Boolean
        Get
            Return Me.tau_e_bFieldSpecified
        End Get
        Set
            Me.tau_e_bFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tau_e_d() As Double
        Get
            Return Me.tau_e_dField
        End Get
        Set
            Me.tau_e_dField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tau_e_dSpecified() As Boolean
        Get
            Return Me.tau_e_dFieldSpecified
        End Get
        Set
            Me.tau_e_dFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rho_e_b() As Double
        Get
            Return Me.rho_e_bField
        End Get
        Set
            Me.rho_e_bField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rho_e_bSpecified() As Boolean
        Get
            Return Me.rho_e_bFieldSpecified
        End Get
        Set
            Me.rho_e_bFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rho_e_d() As Double
        Get
            Return Me.rho_e_dField
        End Get
        Set
            Me.rho_e_dField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rho_e_dSpecified() As Boolean
        Get
            Return Me.rho_e_dFieldSpecified
        End Get
        Set
            Me.rho_e_dFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property alpha_e_b() As Double
        Get
            Return Me.alpha_e_bField
        End Get
        Set
            Me.alpha_e_bField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property alpha_e_bSpecified() As Boolean
        Get
            Return Me.alpha_e_bFieldSpecified
        End Get
        Set
            Me.alpha_e_bFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property alpha_e_d() As Double
        Get
            Return Me.alpha_e_dField
        End Get
        Set
            Me.alpha_e_dField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property alpha_e_dSpecified() As Boolean
        Get
            Return Me.alpha_e_dFieldSpecified
        End Get
        Set
            Me.alpha_e_dFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoTraspSchermatura() As Integer
        Get
            Return Me.tipoTraspSchermaturaField
        End Get
        Set
            Me.tipoTraspSchermaturaField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoTraspSchermaturaSpecified() As Boolean
        Get
            Return Me.tipoTraspSchermaturaFieldSpecified
        End Get
        Set
            Me.tipoTraspSchermaturaFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoColoreSchermatura() As Integer
        Get
            Return Me.tipoColoreSchermaturaField
        End Get
        Set
            Me.tipoColoreSchermaturaField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoColoreSchermaturaSpecified() As Boolean
        Get
            Return Me.tipoColoreSchermaturaFieldSpecified
        End Get
        Set
            Me.tipoColoreSchermaturaFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoTendaggio() As Integer
        Get
            Return Me.tipoTendaggioField
        End Get
        Set
            Me.tipoTendaggioField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoTendaggioSpecified() As Boolean
        Get
            Return Me.tipoTendaggioFieldSpecified
        End Get
        Set
            Me.tipoTendaggioFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property g_n() As Double
        Get
            Return Me.g_nField
        End Get
        Set
            Me.g_nField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property g_nSpecified() As Boolean
        Get
            Return Me.g_nFieldSpecified
        End Get
        Set
            Me.g_nFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
