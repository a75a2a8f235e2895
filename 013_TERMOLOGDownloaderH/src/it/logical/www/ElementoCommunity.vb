' One element of the community the ServiceAU operations Community_GetElenco/Community_GetElemento return; this program
' reads none of its fields, so the reply's elements are not kept.
Namespace it.logical.www
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.updates.example/WsAutoUpdate/")>
    Public Class ElementoCommunity
    End Class
End Namespace
