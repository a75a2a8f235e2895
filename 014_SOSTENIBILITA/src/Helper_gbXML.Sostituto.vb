' Stand-in for 016's gbXML importer (TERMOLOG.IG.Helper_gbXML) while 016 leaves it out of its build: its xsd-made
' schema classes (GB_XML.gbXML, Surface, PlanarGeometry ...) are not in the files. Only the call frmMain makes;
' the import is not to be had, so it says so and imports nothing. Goes out when 016 builds Helper_gbXML.
Namespace Global.TERMOLOG.IG
    Public Class Helper_gbXML

        Public Shared Function gbXML_Importa(nomefilexml As String, nomeDBRel As String) As Boolean
            MsgBox("gbXML: " & nomefilexml, MsgBoxStyle.Exclamation)
            Return False
        End Function

    End Class
End Namespace
