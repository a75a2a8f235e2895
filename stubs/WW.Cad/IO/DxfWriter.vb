' Stand-in for WW.Cad.IO.DxfWriter: writes the model as ASCII DXF, with the same writer DwgWriter uses.
Namespace WW.Cad.IO
    Public Class DxfWriter
        Public Shared Sub Write(fileName As String, model As WW.Cad.Model.DxfModel)
            DwgWriter.Write(fileName, model)
        End Sub
    End Class
End Namespace
