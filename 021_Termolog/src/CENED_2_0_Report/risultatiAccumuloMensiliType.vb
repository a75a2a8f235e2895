' Holds one month of storage results as two optional kWh values, carried as XML attributes on top
' of the month and common data it inherits. Each value is paired with a Boolean flag that
' XmlSerializer keeps out of the XML. The serializer writes a value's attribute only when its flag
' is True, and sets the flag itself when it reads the attribute. Code that fills a value must
' therefore also set its flag, or the value is left out of the report.
Imports System.Xml.Serialization

Namespace CENED_2_0_Report
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiAccumuloMensiliType
    Inherits risultatiComuniMensiliType

    Private qw_s_ls_iField As Double

    Private qw_s_ls_iFieldSpecified As Boolean

    Private qz_rl_s_iField As Double

    Private qz_rl_s_iFieldSpecified As Boolean

    '''<comentario>
    ''' punto 336 - energia termica netta richiesta al sistema di accumulo ACS in [kWh].
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qw_s_ls_i() As Double
        Get
            Return Me.qw_s_ls_iField
        End Get
        Set(ByVal value As Double)
            Me.qw_s_ls_iField = value
        End Set
    End Property

    ''' <summary>
    ''' The flag defaults to False, so after a round trip an unset qw_s_ls_i and one of 0 both read
    ''' as 0. Only this flag tells them apart.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qw_s_ls_iSpecified() As Boolean
        Get
            Return Me.qw_s_ls_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.qw_s_ls_iFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' punto 337 - perdite del sistema di regolazione di accumulo ACS in [kWh].
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qz_rl_s_i() As Double
        Get
            Return Me.qz_rl_s_iField
        End Get
        Set(ByVal value As Double)
            Me.qz_rl_s_iField = value
        End Set
    End Property

    ''' <summary>
    ''' This flag is independent of qw_s_ls_iSpecified, so a month can carry just one of the two
    ''' values, e.g. qz_rl_s_i = 3.5 with qw_s_ls_iSpecified left False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qz_rl_s_iSpecified() As Boolean
        Get
            Return Me.qz_rl_s_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.qz_rl_s_iFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
