' Holds one month of cooling-system results for a zone as two optional Double attributes, v_cv_im
' and v_star_cv_im, on top of the inherited month data. Each value has an XmlIgnore Specified
' flag. XmlSerializer writes the attribute only when the flag is True, and sets the flag when it
' reads one.
Imports System.Xml.Serialization


Namespace CENED_2_0_Report
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiZonaSistemaRafMensiliType
    Inherits risultatiComuniMensiliType

    Private v_cv_imField As Double

    Private v_cv_imFieldSpecified As Boolean

    Private v_star_cv_imField As Double

    Private v_star_cv_imFieldSpecified As Boolean

    '''<comentario>
    ''' Ventilazione ambientale.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property v_cv_im() As Double
        Get
            Return Me.v_cv_imField
        End Get
        Set(ByVal value As Double)
            Me.v_cv_imField = value
        End Set
    End Property

    ''' <summary>
    ''' The two ventilation values have separate flags, so either can be written alone.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property v_cv_imSpecified() As Boolean
        Get
            Return Me.v_cv_imFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.v_cv_imFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Ventilazione ambientale aggiuntiva.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property v_star_cv_im() As Double
        Get
            Return Me.v_star_cv_imField
        End Get
        Set(ByVal value As Double)
            ' The additional ventilation is stored independently of v_cv_im. No sum or comparison
            ' of the two is made here.
            Me.v_star_cv_imField = value
        End Set
    End Property

    ''' <summary>
    ''' Starts False. Setting v_star_cv_im without this flag leaves it out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property v_star_cv_imSpecified() As Boolean
        Get
            Return Me.v_star_cv_imFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.v_star_cv_imFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
