' The program package the ServiceAU operation GetCodCliNew is asked about, sent by member name.
Namespace it.logical.www
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.updates.example/WsAutoUpdate/")>
    Public Enum e_pacchetto
        TRAVILOG
        TERMOLOG
        SCHEDULOG
        ACUSTILOG
        COMPULOG
    End Enum
End Namespace
