' Stand-in for WW.Cad.IO.DxfWriter: saves a model as an ASCII DXF file (the binary form is not written: ASCII is written for it too).
Namespace WW.Cad.IO
    Public NotInheritable Class DxfWriter
        Private Sub New()
        End Sub

        Public Shared Sub Write(fileName As String, model As WW.Cad.Model.DxfModel, binary As Boolean)
            Write(fileName, model)
        End Sub

        Public Shared Sub Write(fileName As String, model As WW.Cad.Model.DxfModel)
            DwgWriter.Write(fileName, model)
        End Sub
    End Class
End Namespace
