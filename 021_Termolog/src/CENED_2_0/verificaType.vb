' Maps a root element named verifica in the licenza namespace to two strings, versione and
' licenza, which XmlSerializer reads and writes as child elements in that same namespace; a string
' left Nothing is omitted from the output.
Namespace CENED_2_0
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/licenza"),  _
 System.Xml.Serialization.XmlRootAttribute("verifica", [Namespace]:="http://www.cened.it/cenedplus2/licenza", IsNullable:=false)>  _
Partial Public Class verificaType
	
	Private versioneField As String
	
	Private licenzaField As String
	
	Public Property versione() As String
		Get
			Return Me.versioneField
		End Get
		Set
			Me.versioneField = value
		End Set
	End Property
	
	Public Property licenza() As String
		Get
			Return Me.licenzaField
		End Get
		Set
			Me.licenzaField = value
		End Set
	End Property
End Class
End Namespace
