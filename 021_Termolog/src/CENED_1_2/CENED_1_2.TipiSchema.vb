Imports System.Xml.Serialization

Namespace CENED_1_2
' Classes of the CENED 1.2 certificate schema that its files name but no file holds, written plain with
' the members their callers use.

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class ostruzioni
    Public Property x As String
    Public Property d As String
    Public Property h As String
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class aggetti_verticali
    Public Property b As String
    Public Property d As String
    Public Property h As String
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class aggetti_orizzontali
    Public Property a As String
    Public Property d As String
    Public Property h As String
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class trattamento_aria
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class software
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class sistemi_controllo
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class responsabile
    Public Property ragione_sociale As String
    Public Property nome As String
    Public Property cognome As String
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class proprietario
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class l10_dati_subalterno
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class l10_dati_ramificazione
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class intervento
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class distribuzione_av
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class dati_subalterno
    Public Property subalterno As String
    <System.Xml.Serialization.XmlElementAttribute("zone_termiche")> _
    Public Property zone_termiche As dati_zona_termica()
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class controllo
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class proprieta_luminosa
End Class

<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType(AnonymousType:=True)> _
Public Class apparecchiatura
End Class

' The element names of distribuzione's choice list (Items), in the order of its XmlElement attributes.
<System.Serializable(), _
 System.Xml.Serialization.XmlType(IncludeInSchema:=False)> _
Public Enum ItemsChoiceType1
    anno_installazione_acs
    circuito_primario
    elettropompa
    impianto_temp_variabile
    isolamento
    potenza_elettrica
    rendimento
    tipo_funzionamento
    tipo_impianto
    tipologia
End Enum

' The element names of accumulo's choice list (Items), in the order of its XmlElement attributes.
<System.Serializable(), _
 System.Xml.Serialization.XmlType(IncludeInSchema:=False)> _
Public Enum ItemsChoiceType2
    anno_installazione
    coefficiente_perdita
    conduttivita_isolante
    dispersione_termica
    potenza_elettrica
    resistenza_back_up
    spessore_isolante
    superficie_serbatoio
    temp_ago
    temp_apr
    temp_dic
    temp_feb
    temp_gen
    temp_giu
    temp_lug
    temp_mag
    temp_mar
    temp_nov
    temp_ott
    temp_set
    temperatura_media
    ubicazione
    volume
End Enum

End Namespace
