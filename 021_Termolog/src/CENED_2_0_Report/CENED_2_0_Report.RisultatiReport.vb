Imports System.Xml.Serialization

Namespace CENED_2_0_Report
' Classes of the CENED+2.0 engine report schema that the report files name but no file holds, written
' plain with the members their callers use.

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiAmbientiConfinantiType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiCaldaiePerditeType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiCentraleFrigoriferaType
    ' The evaluation class of the cooling plant (compared with risultatiGenericoTypevalutazione_c), written only when Specified.
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property valutazione_c As Integer
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property valutazione_cSpecified As Boolean
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiDispersioniType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiEffettoJouleType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiGruppoAriaCaldaMensiliType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiGruppoCaldaiePerditeMensiliType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiGruppoCombustioneMensiliType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiMacchinaUtaType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiRaggruppamentoType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiReteTerziariaMensiliType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiScaldaAcquaType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiSubalternoMensiliType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiTerminaleMensiliType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiTerminaleType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiTuboPrimarioType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiTuboRicircoloType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiTuboSecondarioType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiTuboUtenzaType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiZonaMensiliType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiZonaSistemaRiscMensiliType
End Class

' The report document of the engine (root report): its intermediate values hold the global results
' (subalterni, zones) and the plant results (thermal plants, systems).
<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml", IsNullable:=False)> _
Public Class report
    Public Property valoriIntermedi As reportValoriIntermedi
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class reportValoriIntermedi
    Public Property risultati As risultatiGlobaliType
    Public Property risultatiImpianto As risultatiImpiantoType
End Class

End Namespace
