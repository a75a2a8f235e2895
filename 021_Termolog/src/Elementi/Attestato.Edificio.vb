Namespace Elementi
    Partial Public Class Attestato
        ''' <summary>
        ''' The building the certificate prints: the open project's building (ClGlobal.edificio), which the print
        ''' pieces name bare.
        ''' </summary>
        Private Shared ReadOnly Property edificio As TERMOLOG.Archivi.Edificio.Edificio
            Get
                Return ClGlobal.edificio
            End Get
        End Property
    End Class
End Namespace
