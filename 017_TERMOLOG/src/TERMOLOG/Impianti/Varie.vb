Namespace TERMOLOG.Impianti
''' <summary>
''' Helpers of the plant archives' forms: the commercial diameters and the pipe materials of the combos, and a commercial size as a diameter in mm.
''' </summary>
Public Module Varie

    Public Sub RiempiComboFi(cmb As Object)
        TERMOLOG.Archivi.frmValvolaTermostatica.RiempiComboFi(cmb)
    End Sub

    ' The pipe materials the archive holds (the tubes table is filled with these).
    Public Sub RiempiComboMateriali(cmb As Object)
        cmb.Items.Clear()
        cmb.Items.AddRange(New Object() {"Rame", "Acciaio", "PE", "PEX"})
    End Sub

    Public Function GetDiametro(diametro As String) As Double
        Return TERMOLOG.Archivi.AggiornaDB.GetDiametro(diametro)
    End Function

End Module
End Namespace
