Imports System.Xml.Serialization
Namespace CENED_2_0_Report

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
Partial Public Class risultatiGlobaliMensiliType
    Inherits risultatiComuniMensiliType

End Class
End Namespace
