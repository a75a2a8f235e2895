Namespace TERMOLOG.Computi
    ''' <summary>
    ''' A panel that reads its data back from the XML it wrote.
    ''' </summary>
    Public Interface ITermoUI
        Sub ReadXml(reader As Xml.XmlReader, Optional noRigaTotale As Boolean = False)
    End Interface
End Namespace
