Partial Public Class frmUCR_Edil
    ''' <summary>
    ''' The building the documents are made for: the open project's building (ClGlobal.edificio), which
    ''' the form names bare.
    ''' </summary>
    Private Shared ReadOnly Property edificio As TERMOLOG.Archivi.Edificio.Edificio
        Get
            Return ClGlobal.edificio
        End Get
    End Property
End Class
