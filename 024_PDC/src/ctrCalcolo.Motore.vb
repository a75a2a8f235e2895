Partial Public Class ctrCalcolo
    ''' <summary>
    ''' The structure that 008's helper models, as the engine's own structure class: both read and write the same "stru"
    ''' element, so it is handed over through it.
    ''' </summary>
    Private Shared Function PerMotore(s As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Structure) As EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Structure
        If s Is Nothing Then Return Nothing
        Dim sb As New System.Text.StringBuilder
        Using w = Xml.XmlWriter.Create(sb, New Xml.XmlWriterSettings With {.OmitXmlDeclaration = True})
            s.WriteXml(w)
        End Using
        Dim m As New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Structure
        Using r = Xml.XmlReader.Create(New IO.StringReader(sb.ToString()))
            r.MoveToContent()
            m.ReadXml(r)
        End Using
        Return m
    End Function
End Class
