Partial Public Class importaXMLv5
    ''' <summary>
    ''' The building the import fills: the open project's building (ClGlobal.edificio), which the import names bare.
    ''' </summary>
    Private Shared ReadOnly Property edificio As TERMOLOG.Archivi.Edificio.Edificio
        Get
            Return ClGlobal.edificio
        End Get
    End Property
End Class
