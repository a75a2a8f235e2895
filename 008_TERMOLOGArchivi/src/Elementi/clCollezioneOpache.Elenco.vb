Namespace Elementi
    Partial Public Class clCollezioneOpache
        Public Sub New()
        End Sub

        ''' <summary>A collection holding the given structures (021's calculation builds it from its dictionary).</summary>
        Public Sub New(elenco As List(Of Opaca))
            MyBase.New(elenco)
        End Sub
    End Class
End Namespace
