Namespace Elementi
    ''' <summary>
    ''' The opaque structures' collection (continued): the single-field setters that 021's structure tree
    ''' (ctrSELEZIONE_Strutture: rename, new code, drag to another folder) calls, as clCollezionePrecalcolate's do.
    ''' </summary>
    Partial Public Class clCollezioneOpache

        ''' <summary> setta il codice di una struttura opaca </summary>
        Public Shared Sub SetCodice(nomeDB As String, id As Integer, codice As String)
            clCollezioneGenerica.SetCodice(nomeDB, id, codice, clCollezioneGenerica.E_TIPO.OPACA)
        End Sub

        ''' <summary> setta il nome di una struttura opaca </summary>
        Public Shared Sub SetNome(nomeDB As String, id As Integer, nome As String)
            clCollezioneGenerica.SetNome(nomeDB, id, nome, clCollezioneGenerica.E_TIPO.OPACA)
        End Sub

        ''' <summary> imposta il percorso di una struttura opaca </summary>
        Public Shared Sub SetPercorso(nomeDB As String, id As Integer, percorso As String)
            clCollezioneGenerica.SetPercorso(nomeDB, id, percorso, clCollezioneGenerica.E_TIPO.OPACA)
        End Sub

    End Class
End Namespace
