' Stand-in for WW.Cad.IO.DwgReader: binary DWG cannot be read here; a drawing that DwgWriter saved (ASCII DXF content) reads back.
Namespace WW.Cad.IO
    Public Class DwgReader
        Public Shared Function Read(fileName As String) As WW.Cad.Model.DxfModel
            Return DxfReader.Read(System.IO.File.ReadAllBytes(fileName))
        End Function
    End Class
End Namespace
