Imports System.Xml.Serialization

Namespace CENED_2_0
' Classes of the CENED+2.0 calculation schema (input, output and results) that the schema files name but
' no file holds, written plain with the members their callers use.

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public MustInherit Class ambienteConfinanteNonRiscaldatoType
    ' abstract base of ssType and zncType, listed in ambienteConfinanteType's XmlInclude: id, nome and superficieUtile come from there
    Inherits ambienteConfinanteType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class amministratoreType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class centraliElettricheType
    Public Property centraleElettrica As centraleElettricaType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class datiClimaticiServiceType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class datiEdificioTypeNote
End Class

' The input part of the calculation document, read on its own by the importer (as its sibling valoriIntermedi, an
' element of the calcolo namespace that can be the root).
<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cened.it/cenedplus2/calcolo"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo", IsNullable:=False)> _
Public Class datiInput
    Public Property certificazione As certificazione
End Class

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Enum emoticonIndicatorePrestazione
    faccinaContenta
    faccinaSeria
    faccinaTriste
End Enum

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class eolicoType
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property potenzaNominaleElettrica As Double
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class generatoriCentraleElettricaType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class licenzaType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class materialeServiceType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class ponteTermicoType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class precalcolataServiceType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class proprietarioType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class quotaOutputType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class responsabileType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")> _
Public Class risultatiCentraleElettricaTypeGeneratori
    <System.Xml.Serialization.XmlElementAttribute("gruppoFotovoltaico")> _
    Public Property gruppoFotovoltaico As risultatiFotovoltaicoType()
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")> _
Public Class risultatiGeneratoriType
    Public Property risultatiGruppoSolareTermico As risultatiGruppoSolareTermicoType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")> _
Public Class risultatiSerraSolareType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")> _
Public Class risultatiZonaAltraClimatizzazioneType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")> _
Public Class risultatiZonaNonClimatizzataType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")> _
Public Class risultatiZonaUtaType
End Class

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Enum tagTypeLivello
    nonDefinito
End Enum

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class terminaliServiceType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class tubiServiceRafType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class tubiServiceType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class tuboPrimarioType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class tuboSecondarioType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class tuboTerziarioType
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class tuboUtenzaType
End Class

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Enum versoDispersione
    nonDefinito
End Enum

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")> _
Public Class risultatiGruppoSolareTermicoType
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")> _
    Public Property risultatiMensili As risultatiGruppoSolareTermicoMensiliType()
End Class

' The calculation schema's wrapper of the electric plant results (its centraleElettrica is this schema's
' fuller risultatiCentraleElettricaType, with generators and exported energy).
<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")> _
Public Class risultatiCentraliElettricheType
    Public Property centraleElettrica As risultatiCentraleElettricaType
End Class

' How a generator group works in a combined plant (the funzionaInCombinato / modalitaCombinato codes,
' written as whole numbers).
Public Enum gruppoSolareTermicoTypefunzionaInCombinato
    nonSpecificato = 0
    risc = 1
    ACS = 2
    riscACS = 3
End Enum

Public Enum gruppoCogeneratoriTypefunzionaInCombinato
    nonSpecificato = 0
    risc = 1
    ACS = 2
    riscACS = 3
End Enum

Public Enum gruppoPompeCaloreTypefunzionaInCombinato
    nonSpecificato = 0
    risc = 1
    ACS = 2
    riscACS = 3
End Enum

Public Enum gruppoRetiTeleriscaldamentotypemodalitaCombinato
    nonSpecificato = 0
    risc = 1
    ACS = 2
    riscACS = 3
End Enum

Public Enum gruppoGeneratoriEffettoJouletypemodalitaCombinato
    nonSpecificato = 0
    risc = 1
    ACS = 2
    riscACS = 3
End Enum

' The evaluation classes of a plant's results (valutazione_h/_w/_c, whole numbers); the callers name the
' top one.
Public Enum risultatiGenericoTypevalutazione_h
    <System.Xml.Serialization.XmlEnumAttribute("5")> ITEM5 = 5
End Enum

Public Enum risultatiGenericoTypevalutazione_w
    <System.Xml.Serialization.XmlEnumAttribute("5")> ITEM5 = 5
End Enum

Public Enum risultatiGenericoTypevalutazione_c
    <System.Xml.Serialization.XmlEnumAttribute("5")> ITEM5 = 5
End Enum

' The service a storage serves (accumulo's destinazioneServizio, a whole number): heating or hot water.
Public Enum accumuloTypedestinazioneServizio
    risc = 1
    acs = 2
End Enum

End Namespace
