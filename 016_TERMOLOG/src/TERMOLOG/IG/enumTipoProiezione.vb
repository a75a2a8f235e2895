Namespace TERMOLOG.IG
    ''' <summary>The 3D view's projection as the building keeps it (My_Settings_Proiezione3D: 1 when the axonometric box is ticked).</summary>
    Public Enum enumTipoProiezione
        Ortogonale = 1
    End Enum
End Namespace
