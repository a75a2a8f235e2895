' Maps a root element named documento, which has no namespace, to its two child elements ape2015
' and datiCalcolo, which XmlSerializer reads into and writes from the two properties below.
Imports System.Xml.Serialization

Namespace APEV5
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Partial Public Class documento
	
	''' <summary>
	''' Child elements are matched to these properties by exact, case-sensitive name.
	''' </summary>
	Private ape2015Field As documentoApe2015
	
	Private datiCalcoloField As documentoDatiCalcolo
	
	Public Property ape2015() As documentoApe2015
		Get
			Return Me.ape2015Field
		End Get
		Set
			Me.ape2015Field = value
		End Set
	End Property
	
	Public Property datiCalcolo() As documentoDatiCalcolo
		Get
			Return Me.datiCalcoloField
		End Get
		Set
			Me.datiCalcoloField = value
		End Set
	End Property
End Class
End Namespace
