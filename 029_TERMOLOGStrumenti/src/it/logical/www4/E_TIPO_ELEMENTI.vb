' Which shared elements Elementi_GetElenco lists: those I made, those made for me, or all; sent by member name.
Namespace it.logical.www4
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cloudhost.example/WsCloud/")>
    Public Enum E_TIPO_ELEMENTI
        CreatiDaMe
        CreatiPerMe
        Tutti
    End Enum
End Namespace
