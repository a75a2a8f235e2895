''' <summary>Licenza di TERMOLOG letta dal registro tramite Obrerel.Abilitazione32.</summary>
Public Module Abili

    ''' <summary>Codice cliente registrato con la licenza di TERMOLOG ("0" se non c'è).</summary>
    Public Function leggiCodiceCliente() As String
        Return New Obrerel.Abilitazione32.ClAbilitazione32(True, False).istanzaAbi.CodiceCliente.ToString
    End Function

End Module
