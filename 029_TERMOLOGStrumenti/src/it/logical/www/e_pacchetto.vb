' The program package the ServiceAU operations GetCodCliNew and GetSpr are asked about, sent by member name.
Namespace it.logical.www
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.softwarehouse.example/WsAutoUpdate/")>
    Public Enum e_pacchetto
        TRAVILOG
        TERMOLOG
        SCHEDULOG
        ACUSTILOG
        COMPULOG
    End Enum
End Namespace
