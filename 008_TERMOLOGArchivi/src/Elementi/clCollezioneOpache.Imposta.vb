Namespace Elementi
    Partial Public Class clCollezioneOpache
        ' Name, code and folder of one opaque structure in the database (named by 021's structures tree), as the other
        ' collections set theirs.
        Public Shared Sub SetNome(nomeDB As String, id As Integer, nome As String)
            clCollezioneGenerica.SetNome(nomeDB, id, nome, clCollezioneGenerica.E_TIPO.OPACA)
        End Sub

        Public Shared Sub SetCodice(nomeDB As String, id As Integer, codice As String)
            clCollezioneGenerica.SetCodice(nomeDB, id, codice, clCollezioneGenerica.E_TIPO.OPACA)
        End Sub

        Public Shared Sub SetPercorso(nomeDB As String, id As Integer, percorso As String)
            clCollezioneGenerica.SetPercorso(nomeDB, id, percorso, clCollezioneGenerica.E_TIPO.OPACA)
        End Sub
    End Class
End Namespace
